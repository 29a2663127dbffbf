' Holds the application's settings (logging, automatic start, device polling period, notification
' display time, internet timeout and update-check interval) and carries them through custom binary
' serialization tagged with a class version number. The parameterless constructor fills every
' field from its default constant. The serialization constructor reads the stored version and
' passes the SerializationInfo to UpgradeInstance, which assigns each stored value through the
' public setters. Each numeric setter ignores an unchanged value, reports an out-of-range value
' through OnManagedError and keeps the old one, and otherwise sets the base class change flag. The
' component-model attributes describe the options to a property grid, with description texts built
' at compile time from the range and default string constants.
Imports LIB_9100.SysDiagnosticsUtils
Imports LIB_9100.CPP_WINAPI
Imports LIB_0003.BELVITRAExceptionHandler
Imports LIB_0003.BELVITRALibTypes
Imports BELVITRA
Imports BELVITRA.Utility

''' <summary>
''' Because the class implements ISerializable, a formatter calls GetObjectData and the protected
''' constructor instead of copying fields. AutoRunInit and WhenApplyingChanges are never written or
''' read there.
''' </summary>
<Serializable()> Friend Class ApplicationOptions
    Inherits PropertiesManagement
    Implements ICloneable, System.Runtime.Serialization.ISerializable

#Region " TextStringsConfiguration "
    ''' <summary>
    ''' Each instance creates these exception objects once and throws the same object every time;
    ''' Clone shares them with the copy.
    ''' </summary>
    Private ReadOnly EXC_CorruptedData As Exception = New CorruptedDataException(Of ApplicationOptions)()
    Private ReadOnly EXC_UpgradeDataNotProvided As Exception = New UpgradeDataNotProvidedException(Of ApplicationOptions)()
    Private ReadOnly EXC_DowngradeDataNotProvided As Exception = New DowngradeDataNotProvidedException(Of ApplicationOptions)()
#End Region
#Region " Class Version Memberwise(s) "
    ''' <summary>
    ''' Set only by the serialization constructor. Loading version 0 data while ClassVersion is 1
    ''' gives 1 &gt; 0, so it becomes True; loading version 1 data leaves it False.
    ''' </summary>
    Private _Changed As Boolean 'returns true when something changed in the data structure
#End Region
#Region " Class Constructor C&D part associated with the ISerializable interface "
    ''' <summary>
    ''' New options object: each option takes its default value.
    ''' </summary>
    Public Sub New()
        ' Fields are assigned directly, so the setters' equality test, range check, OnManagedError
        ' call and change flag are all skipped. WhenApplyingChanges keeps its enum's zero value.
        MyBase.New()
        _ActiveApplicationLOG = _ActiveApplicationLOG_DefVal
        _AutoRunInit = _AutoRunInit_DefVal
        _AutoRun = _AutoRun_DefVal
        _SecondsWatcherQueryWithin = _SecondsWatcherQueryWithin_DefVal
        _DisplayTimeNotification = _DisplayTimeNotification_DefVal
        _InternetTimeOut = _InternetTimeOut_DefVal
        _InternetIntervalSearchUpdates = _InternetIntervalSearchUpdates_DefVal
    End Sub

    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo,
                                                                               ByVal context As System.Runtime.Serialization.StreamingContext)
        ' This calls MyBase.New, not Me.New, so the default assignments above do not run. Any
        ' field UpgradeInstance does not set keeps its type default: AutoRunInit is False after
        ' loading, and an option whose stored value a setter rejects stays at 0.
        MyBase.New()
        ' If the "_ClassVersion" entry is missing, GetValue throws SerializationException here,
        ' outside UpgradeInstance's catch, so the exception reaches the formatter unchanged.
        Dim VersionNumber As Integer = DirectCast(info.GetValue(NameOf(_ClassVersion), GetType(Integer)), Integer)
        If UpgradeInstance(VersionNumber, info, context) Then
            _Changed = ClassVersion > VersionNumber
        Else
            ' Reached for an unknown version number, or when any read or setter inside
            ' UpgradeInstance threw.
            Throw EXC_UpgradeDataNotProvided
        End If
    End Sub

    Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo,
                                                                           ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
        ' This test is true while _ClassVersion equals the version 1 constant. Raising
        ' _ClassVersion without updating this test makes every save throw
        ' EXC_DowngradeDataNotProvided.
        If ClassVersion = _ClassVersion_001_SearchUpdateTimerIntervalMinTo5 Then
            ' NameOf yields the literal key "_ClassVersion", which is the key the serialization
            ' constructor reads back.
            info.AddValue(NameOf(_ClassVersion), ClassVersion)
            ' Keys are the property names through NameOf. Renaming a property changes its key, so
            ' older data then fails in GetValue, UpgradeInstance returns False, and the
            ' constructor throws.
            info.AddValue(NameOf(ActiveApplicationLOG), Me.ActiveApplicationLOG)
            info.AddValue(NameOf(AutoRun), Me.AutoRun)
            info.AddValue(NameOf(SecondsWatcherQueryWithin), Me.SecondsWatcherQueryWithin)
            info.AddValue(NameOf(DisplayTimeNotification), Me.DisplayTimeNotification)
            info.AddValue(NameOf(InternetTimeOut), Me.InternetTimeOut)
            info.AddValue(NameOf(InternetIntervalSearchUpdates), Me.InternetIntervalSearchUpdates)
        Else
            Throw EXC_DowngradeDataNotProvided
        End If
    End Sub
#End Region
#Region " Original Class Code "
    ''' <summary>
    ''' The default of <see cref="DisplayTimeNotification"/>.
    ''' </summary>
    Friend Const DEF_OPT_DisplayTimeNotification As Integer = _DisplayTimeNotification_DefVal
#Region " Property Strings "
    ''' <summary>
    ''' These strings are Const so they can be concatenated inside attribute arguments. For example,
    ''' the DisplayTimeNotification description becomes "Sets how long a notification will be
    ''' visible. " + CRLF + "Range from 3 to 30 seconds. " + CRLF + "Default value: 5.".
    ''' </summary>
    Friend Const TXT_Dot As String = "."
    Friend Const TXT_OPT_DefaultValue As String = "Default value: "
    Friend Const TXT_OPT_CategoryGenericBehaviorOptions As String = "1) Generic application behavior"
    Friend Const TXT_OPT_AutoRun_DspN As String = "a) Automatic start"
    ''' <summary>
    ''' The text ends with "Default value: "; the attribute appends the default string and TXT_Dot.
    ''' </summary>
    Friend Const TXT_OPT_AutoRun_Desc As String = "Enable / disable the application automatic start. " & vbCrLf & TXT_OPT_DefaultValue
    Friend Const TXT_OPT_ActiveApplicationLOG_DspN As String = "b) Enable application LOG"
    Friend Const TXT_OPT_ActiveApplicationLOG_Desc As String = "Enable / disable application LOG. " & vbCrLf & TXT_OPT_DefaultValue
    Friend Const TXT_OPT_SecWatcherQueryWithin_DspN As String = "c) Device detection (sec)"
    Friend Const TXT_OPT_SecWatcherQueryWithin_Desc_01 As String = "Sets how often plugged devices will be searched." & vbCrLf & "Range from "
    Friend Const TXT_OPT_SecWatcherQueryWithin_Desc_02 As String = " to "
    Friend Const TXT_OPT_SecWatcherQueryWithin_Desc_03 As String = " seconds. " & vbCrLf & TXT_OPT_DefaultValue
    Friend Const TXT_OPT_DisplayTimeNotify_DspN As String = "d) Display time notification (sec)"
    Friend Const TXT_OPT_DisplayTimeNotify_Desc_01 As String = "Sets how long a notification will be visible. " & vbCrLf & "Range from "
    Friend Const TXT_OPT_DisplayTimeNotify_Desc_02 As String = " to "
    Friend Const TXT_OPT_DisplayTimeNotify_Desc_03 As String = " seconds. " & vbCrLf & TXT_OPT_DefaultValue
    Friend Const TXT_OPT_InternetTimeOut_DspN As String = "e) Internet connection timeout (sec)"
    Friend Const TXT_OPT_InternetTimeOut_Desc_01 As String = "Sets how long the application will wait before aborting an ongoing internet request. " & vbCrLf & "Range from "
    Friend Const TXT_OPT_InternetTimeOut_Desc_02 As String = " to "
    Friend Const TXT_OPT_InternetTimeOut_Desc_03 As String = " seconds. " & vbCrLf & TXT_OPT_DefaultValue
    Friend Const TXT_OPT_InetIntervalSearchUpdates_DspN As String = "f) Internet interval search updates (min)"
    Friend Const TXT_OPT_InetIntervalSearchUpdates_Desc_01 As String = "Sets how often the application will search for available updates. " & vbCrLf & "Range from "
    Friend Const TXT_OPT_InetIntervalSearchUpdates_Desc_02 As String = " to "
    Friend Const TXT_OPT_InetIntervalSearchUpdates_Desc_03 As String = " minutes. " & vbCrLf & TXT_OPT_DefaultValue
#End Region
#Region " Class Versioning "

#Region " Class Version Read-Only Property "
    ''' <summary>
    ''' To add a version: declare the next constant, point _ClassVersion at it, update the test in
    ''' GetObjectData, and add a Case in UpgradeInstance for reading it.
    ''' </summary>
    Private Const _ClassVersion_000_Initial As Integer = 0
    ''' <summary>
    ''' Evaluates to 1. It is the version that raised the InternetIntervalSearchUpdates minimum to
    ''' 5.
    ''' </summary>
    Private Const _ClassVersion_001_SearchUpdateTimerIntervalMinTo5 As Integer = _ClassVersion_000_Initial + 1
    Private Const _ClassVersion As Integer = _ClassVersion_001_SearchUpdateTimerIntervalMinTo5

    ''' <summary>
    ''' This value is written into every saved object and compared against each loaded version
    ''' number.
    ''' </summary>
    Friend ReadOnly Property ClassVersion() As Integer
        Get
            Return _ClassVersion
        End Get
    End Property

    ''' <summary>
    ''' Not serialized, not shown in the grid and excluded from XML serialization. Only the
    ''' DisplayTimeNotification and InternetIntervalSearchUpdates setters change it, setting it to
    ''' Soon.
    ''' </summary>
    Private _WhenApplyingChanges As PropertiesManagement.WhenApplyingChangesEnum
    <System.ComponentModel.Browsable(False)>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property WhenApplyingChanges() As PropertiesManagement.WhenApplyingChangesEnum
        Get
            Return _WhenApplyingChanges
        End Get
        Set(ByVal value As PropertiesManagement.WhenApplyingChangesEnum)
            _WhenApplyingChanges = value
        End Set
    End Property
#End Region
#Region " Class Versionable ReferencePoint "
    ''' <summary>
    ''' The context parameter is not used. Returns True when the version is known and every value
    ''' for it was read without an exception.
    ''' </summary>
    <Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA1801:ReviewUnusedParameters", MessageId:="context")>
    Protected Function UpgradeInstance(ByVal from As Integer,
        ByVal info As System.Runtime.Serialization.SerializationInfo,
        ByVal context As System.Runtime.Serialization.StreamingContext) As Boolean
        Try
            ' Versions 0 and 1 share one branch because both store the same six keys.
            Select Case from
                ' Version 0 data holds the same values; version 1 raised the search update
                ' interval minimum to 5, so a smaller stored interval is read as 5.
                Case _ClassVersion_000_Initial, _ClassVersion_001_SearchUpdateTimerIntervalMinTo5
                    'In this section you will retain for
                    'each class member version.
                    Me.ActiveApplicationLOG = DirectCast(info.GetValue(NameOf(ActiveApplicationLOG), GetType(Boolean)), Boolean)
                    ' Every assignment goes through a setter. An out-of-range stored value
                    ' therefore raises OnManagedError and leaves the field at its type default,
                    ' yet the function still returns True unless something throws.
                    Me.AutoRun = DirectCast(info.GetValue(NameOf(AutoRun), GetType(Boolean)), Boolean)
                    ' The setter compares with the current field, which is 0 here, before the
                    ' range check. A stored 0 returns silently with no error, while a stored 60
                    ' exceeds 50 and is reported, so the field stays 0.
                    Me.SecondsWatcherQueryWithin = DirectCast(info.GetValue(NameOf(SecondsWatcherQueryWithin), GetType(Integer)), Integer)
                    Me.DisplayTimeNotification = DirectCast(info.GetValue(NameOf(DisplayTimeNotification), GetType(Integer)), Integer)
                    Me.InternetTimeOut = DirectCast(info.GetValue(NameOf(InternetTimeOut), GetType(Integer)), Integer)
                    ' Math.Max only raises low values: a stored 2 becomes 5 and a stored 1440
                    ' stays 1440. There is no upper clamp, so a stored 2000 reaches the setter and
                    ' is rejected there.
                    Me.InternetIntervalSearchUpdates = Math.Max(DirectCast(info.GetValue(NameOf(InternetIntervalSearchUpdates), GetType(Integer)), Integer), _InternetIntervalSearchUpdates_MinVal)
                ' Any other version number, including one higher than ClassVersion, reads
                ' nothing and returns False.
                Case Else
                    Return False
            End Select

            ' Returned even if some setters rejected their values, because a rejection only
            ' reports through OnManagedError.
            Return True
        Catch ex As Exception
        End Try

        ' Reached only after the catch has absorbed an exception, such as a missing key or a type
        ' mismatch from GetValue.
        Return False
    End Function
#End Region

#End Region
#Region " ICloneable "
    ''' <summary>
    ''' MemberwiseClone makes a shallow copy: the option values are value types and are copied,
    ''' while the EXC_ exception objects are shared. Shadows means a call through a
    ''' PropertiesManagement-typed reference reaches the base Clone; a call through ICloneable
    ''' reaches this one.
    ''' </summary>
    Public Shadows Function Clone() As Object Implements System.ICloneable.Clone
        Return Me.MemberwiseClone()
    End Function
#End Region

#Region " Option(s) Declaration "

#Region " ActiveApplicationLOG Semantic "
    Private Const _ActiveApplicationLOG_DefVal As Boolean = False
    ''' <summary>
    ''' Attribute arguments need constants, so this string is kept in step with
    ''' _ActiveApplicationLOG_DefVal by hand. The Description attribute shows the string, and the
    ''' DefaultValue attribute uses the Boolean.
    ''' </summary>
    Private Const _ActiveApplicationLOG_DefStr As String = "False"
    ''' <summary>
    ''' See <see cref="ActiveApplicationLOG"/> property for details.
    ''' </summary>
    Private _ActiveApplicationLOG As Boolean
    ''' <summary>
    ''' DefaultValue lets a property grid tell a changed value from the default and reset it.
    ''' </summary>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.ReadOnly(False)>
    <System.ComponentModel.DefaultValue(_ActiveApplicationLOG_DefVal)>
    <System.ComponentModel.DisplayName(ApplicationOptions.TXT_OPT_ActiveApplicationLOG_DspN)>
    <System.ComponentModel.Category(ApplicationOptions.TXT_OPT_CategoryGenericBehaviorOptions)>
    <System.ComponentModel.Description(ApplicationOptions.TXT_OPT_ActiveApplicationLOG_Desc & _ActiveApplicationLOG_DefStr & ApplicationOptions.TXT_Dot)>
    Public Property ActiveApplicationLOG() As Boolean
        Get
            Return _ActiveApplicationLOG
        End Get
        Set(ByVal val As Boolean)
            ' This setter has no equality test and no change flag, unlike the numeric setters.
            _ActiveApplicationLOG = val
        End Set
    End Property
#End Region

#Region " AutoRunInit Semantic "
    ''' <summary>
    ''' Not browsable and not serialized. It is True only in objects built by the parameterless
    ''' constructor; loaded objects have False.
    ''' </summary>
    Private Const _AutoRunInit_DefVal As Boolean = True
    ''' <summary>
    ''' See <see cref="AutoRunInit"/> property for details.
    ''' </summary>
    Private _AutoRunInit As Boolean
    <System.ComponentModel.Browsable(False)>
    Public Property AutoRunInit() As Boolean
        Get
            Return _AutoRunInit
        End Get
        Set(ByVal val As Boolean)
            _AutoRunInit = val
        End Set
    End Property
#End Region

#Region " AutoRun Semantic "
    Private Const _AutoRun_DefVal As Boolean = True
    Private Const _AutoRun_DefStr As String = "True"
    ''' <summary>
    ''' See <see cref="AutoRun"/> property for details.
    ''' </summary>
    Private _AutoRun As Boolean
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.ReadOnly(False)>
    <System.ComponentModel.Category(ApplicationOptions.TXT_OPT_CategoryGenericBehaviorOptions)>
    <System.ComponentModel.DefaultValue(_AutoRun_DefVal)>
    <System.ComponentModel.DisplayName(ApplicationOptions.TXT_OPT_AutoRun_DspN)>
    <System.ComponentModel.Description(ApplicationOptions.TXT_OPT_AutoRun_Desc & _AutoRun_DefStr & ApplicationOptions.TXT_Dot)>
    Public Property AutoRun() As Boolean
        Get
            Return _AutoRun
        End Get
        Set(ByVal val As Boolean)
            ' When the value is unchanged the setter exits. Otherwise it stores the value with no
            ' range check and does not set _HaveChanged.
            If TString.Equals(_AutoRun, val) Then Exit Property
            _AutoRun = val
        End Set
    End Property
#End Region

#Region " SecondsWatcherQueryWithin Semantic "
    ''' <summary>
    ''' These limits are Double while the property is Integer, so the comparison widens the value to
    ''' Double. The accepted range is 1 to 50 inclusive.
    ''' </summary>
    Private Const _SecondsWatcherQueryWithin_Min As Double = 1
    Private Const _SecondsWatcherQueryWithin_MinStr As String = "1"
    Private Const _SecondsWatcherQueryWithin_Max As Double = 50
    Private Const _SecondsWatcherQueryWithin_MaxStr As String = "50"
    Private Const _SecondsWatcherQueryWithin_DefVal As Integer = 1
    Private Const _SecondsWatcherQueryWithin_DefStr As String = "1"
    ''' <summary>
    ''' <para>See <see cref="SecondsWatcherQueryWithin"/> property for details.</para>
    ''' </summary>
    Private _SecondsWatcherQueryWithin As Integer

    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.ReadOnly(False)>
    <System.ComponentModel.DefaultValue(_SecondsWatcherQueryWithin_DefVal)>
    <System.ComponentModel.DisplayName(ApplicationOptions.TXT_OPT_SecWatcherQueryWithin_DspN)>
    <System.ComponentModel.Category(ApplicationOptions.TXT_OPT_CategoryGenericBehaviorOptions)>
    <System.ComponentModel.Description(ApplicationOptions.TXT_OPT_SecWatcherQueryWithin_Desc_01 &
                                       _SecondsWatcherQueryWithin_MinStr &
                                       ApplicationOptions.TXT_OPT_SecWatcherQueryWithin_Desc_02 &
                                       _SecondsWatcherQueryWithin_MaxStr &
                                       ApplicationOptions.TXT_OPT_SecWatcherQueryWithin_Desc_03 &
                                       _SecondsWatcherQueryWithin_DefStr & ApplicationOptions.TXT_Dot)>
    Public Property SecondsWatcherQueryWithin() As Integer
        Get
            Return _SecondsWatcherQueryWithin
        End Get
        Set(ByVal value As Integer)
            ' The equality test runs first, so assigning the current value never reports an error
            ' and never sets the change flag.
            If TInteger.Equals(_SecondsWatcherQueryWithin, value) Then Exit Property
            If (value < _SecondsWatcherQueryWithin_Min) OrElse
               (value > _SecondsWatcherQueryWithin_Max) Then
                ' The message is the name returned by CurrentMethodFQN with the rejected value
                ' appended. It serves as both the event text and the exception message; the
                ' exception is passed to the handler, not thrown.
                Dim strManagedErrNo As String = $"{BelvitraIOExceptionHandler.CurrentMethodFQN()}{value}"       'Gets the current method Fully Qualified Name (FQN).
                OnManagedError(New BelvitraIOEventArgs(strManagedErrNo, New ArgumentOutOfRangeException(strManagedErrNo)))
                Exit Property
            End If
            ' _HaveChanged is inherited from the base class and is set only after the value passes
            ' both checks.
            Me._HaveChanged = True
            _SecondsWatcherQueryWithin = value
        End Set
    End Property
#End Region

#Region " DisplayTimeNotification Semantic "
    Private Const _DisplayTimeNotification_MinVal As Integer = 3
    Private Const _DisplayTimeNotification_MinStr As String = "3"
    Private Const _DisplayTimeNotification_MaxVal As Integer = 30
    Private Const _DisplayTimeNotification_MaxStr As String = "30"
    Private Const _DisplayTimeNotification_DefVal As Integer = 5
    Private Const _DisplayTimeNotification_DefStr As String = "5"
    ''' <summary>
    ''' See <see cref="DisplayTimeNotification"/> property for details.
    ''' </summary>
    Private _DisplayTimeNotification As Integer

    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.Category(ApplicationOptions.TXT_OPT_CategoryGenericBehaviorOptions)>
    <System.ComponentModel.DisplayName(ApplicationOptions.TXT_OPT_DisplayTimeNotify_DspN)>
    <System.ComponentModel.Description(ApplicationOptions.TXT_OPT_DisplayTimeNotify_Desc_01 &
                                       _DisplayTimeNotification_MinStr &
                                       ApplicationOptions.TXT_OPT_DisplayTimeNotify_Desc_02 &
                                       _DisplayTimeNotification_MaxStr &
                                       ApplicationOptions.TXT_OPT_DisplayTimeNotify_Desc_03 &
                                       _DisplayTimeNotification_DefStr & ApplicationOptions.TXT_Dot)>
    <System.ComponentModel.DefaultValue(_DisplayTimeNotification_DefVal)>
    <System.ComponentModel.ReadOnly(False)>
    Public Property DisplayTimeNotification() As Integer
        Get
            Return _DisplayTimeNotification
        End Get
        Set(ByVal value As Integer)
            If TInteger.Equals(_DisplayTimeNotification, value) Then Exit Property
            ' The range is 3 to 30 inclusive: 2 and 31 are reported and the old value is kept.
            If (value < _DisplayTimeNotification_MinVal) OrElse _
               (value > _DisplayTimeNotification_MaxVal) Then
                Dim strManagedErrNo As String = $"{BelvitraIOExceptionHandler.CurrentMethodFQN()}{value}"       'Gets the current method Fully Qualified Name (FQN).
                OnManagedError(New BelvitraIOEventArgs(strManagedErrNo, New ArgumentOutOfRangeException(strManagedErrNo)))
                Exit Property
            End If
            Me._HaveChanged = True
            ' This option also sets WhenApplyingChanges to Soon, which the
            ' SecondsWatcherQueryWithin and InternetTimeOut setters do not do.
            Me.WhenApplyingChanges = WhenApplyingChangesEnum.Soon
            _DisplayTimeNotification = value
        End Set
    End Property
#End Region

#Region " InternetTimeOut Semantic "
    Private Const _InternetTimeOut_MinVal As Integer = 3
    Private Const _InternetTimeOut_MinStr As String = "3"
    Private Const _InternetTimeOut_MaxVal As Integer = 180
    Private Const _InternetTimeOut_MaxStr As String = "180"
    ''' <summary>
    ''' The default equals the maximum, 180 seconds.
    ''' </summary>
    Private Const _InternetTimeOut_DefVal As Integer = 180
    Private Const _InternetTimeOut_DefStr As String = "180"
    ''' <summary>
    ''' See <see cref="InternetTimeOut"/> property for details.
    ''' </summary>
    Private _InternetTimeOut As Integer

    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.ReadOnly(False)>
    <System.ComponentModel.DefaultValue(_InternetTimeOut_DefVal)>
    <System.ComponentModel.DisplayName(ApplicationOptions.TXT_OPT_InternetTimeOut_DspN)>
    <System.ComponentModel.Category(ApplicationOptions.TXT_OPT_CategoryGenericBehaviorOptions)>
    <System.ComponentModel.Description(ApplicationOptions.TXT_OPT_InternetTimeOut_Desc_01 &
                                       _InternetTimeOut_MinStr &
                                       ApplicationOptions.TXT_OPT_InternetTimeOut_Desc_02 &
                                       _InternetTimeOut_MaxStr &
                                       ApplicationOptions.TXT_OPT_InternetTimeOut_Desc_03 &
                                       _InternetTimeOut_DefStr & ApplicationOptions.TXT_Dot)>
    Public Property InternetTimeOut() As Integer
        Get
            Return _InternetTimeOut
        End Get
        Set(ByVal value As Integer)
            If TInteger.Equals(_InternetTimeOut, value) Then Exit Property
            ' The range is 3 to 180 inclusive; any value outside it, including 0 or a negative, is
            ' reported and discarded.
            If (value < _InternetTimeOut_MinVal) OrElse _
               (value > _InternetTimeOut_MaxVal) Then
                Dim strManagedErrNo As String = $"{BelvitraIOExceptionHandler.CurrentMethodFQN()}{value}"       'Gets the current method Fully Qualified Name (FQN).
                OnManagedError(New BelvitraIOEventArgs(strManagedErrNo, New ArgumentOutOfRangeException(strManagedErrNo)))
                Exit Property
            End If
            Me._HaveChanged = True
            _InternetTimeOut = value
        End Set
    End Property
#End Region

#Region " SearchUpdateTimerInterval Semantic "
    ''' <summary>
    ''' This minimum is also the floor that UpgradeInstance applies to stored values before calling
    ''' the setter.
    ''' </summary>
    Private Const _InternetIntervalSearchUpdates_MinVal As Integer = 5
    Private Const _InternetIntervalSearchUpdates_MinStr As String = "5"
    Private Const _InternetIntervalSearchUpdates_MaxVal As Integer = 1440
    Private Const _InternetIntervalSearchUpdates_MaxStr As String = "1440"
    ''' <summary>
    ''' The default equals the maximum: 1440 minutes, one day.
    ''' </summary>
    Private Const _InternetIntervalSearchUpdates_DefVal As Integer = 1440
    Private Const _InternetIntervalSearchUpdates_DefStr As String = "1440"
    ''' <summary>
    ''' See <see cref="InternetIntervalSearchUpdates"/> property for details.
    ''' </summary>
    Private _InternetIntervalSearchUpdates As Integer

    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.ReadOnly(False)>
    <System.ComponentModel.DefaultValue(_InternetIntervalSearchUpdates_DefVal)>
    <System.ComponentModel.DisplayName(ApplicationOptions.TXT_OPT_InetIntervalSearchUpdates_DspN)>
    <System.ComponentModel.Category(ApplicationOptions.TXT_OPT_CategoryGenericBehaviorOptions)>
    <System.ComponentModel.Description(ApplicationOptions.TXT_OPT_InetIntervalSearchUpdates_Desc_01 &
                                       _InternetIntervalSearchUpdates_MinStr &
                                       ApplicationOptions.TXT_OPT_InetIntervalSearchUpdates_Desc_02 &
                                       _InternetIntervalSearchUpdates_MaxStr &
                                       ApplicationOptions.TXT_OPT_InetIntervalSearchUpdates_Desc_03 &
                                       _InternetIntervalSearchUpdates_DefStr & ApplicationOptions.TXT_Dot)>
    Public Property InternetIntervalSearchUpdates() As Integer
        Get
            Return _InternetIntervalSearchUpdates
        End Get
        Set(ByVal value As Integer)
            If TInteger.Equals(_InternetIntervalSearchUpdates, value) Then Exit Property
            ' The range is 5 to 1440 inclusive. Values of 1 to 4 saved before version 1 only load
            ' because UpgradeInstance raises them to 5 first.
            If (value < _InternetIntervalSearchUpdates_MinVal) OrElse
               (value > _InternetIntervalSearchUpdates_MaxVal) Then
                Dim strManagedErrNo As String = $"{BelvitraIOExceptionHandler.CurrentMethodFQN()}{value}"       'Gets the current method Fully Qualified Name (FQN).
                OnManagedError(New BelvitraIOEventArgs(strManagedErrNo, New ArgumentOutOfRangeException(strManagedErrNo)))
                Exit Property
            End If
            Me._HaveChanged = True
            ' Like DisplayTimeNotification, a valid change here sets WhenApplyingChanges to Soon
            ' as well as setting the change flag.
            Me.WhenApplyingChanges = WhenApplyingChangesEnum.Soon
            _InternetIntervalSearchUpdates = value
        End Set
    End Property
#End Region

#End Region

#End Region

End Class
