Imports LIB_0003.BELVITRAExceptionHandler
Imports BELVITRA.Utility

Public Class ApplicationOptionsTests

    ''' <summary>
    ''' Stored data as an older or damaged options file holds it: these values under the type of
    ''' ApplicationOptions, so that reading it runs the deserialization constructor.
    ''' </summary>
    <Serializable()> Private Class StoredData
        Inherits Dictionary(Of String, Object)

        ''' <summary>
        ''' The formatter calls this to learn what to write; SetType makes it record these entries
        ''' under the type of ApplicationOptions, so Deserialize builds an ApplicationOptions from
        ''' the name and value pairs instead of a dictionary.
        ''' </summary>
        Public Overrides Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            info.SetType(GetType(ApplicationOptions))
            For Each value In Me
                info.AddValue(value.Key, value.Value)
            Next
        End Sub
    End Class

    ''' <summary>
    ''' Writes and reads back with BinaryFormatter, as the main form does.
    ''' </summary>
    Private Shared Function SaveAndRead(ByVal graph As Object) As ApplicationOptions
        Dim formatter As New BinaryFormatter()
        Using stream As New IO.MemoryStream()
            formatter.Serialize(stream, graph)
            ' Serialize leaves the position at the end; without rewinding, Deserialize would find
            ' nothing to read.
            stream.Position = 0
            Return DirectCast(formatter.Deserialize(stream), ApplicationOptions)
        End Using
    End Function

    ''' <summary>
    ''' Sets a value as the property grid does, through the property's descriptor.
    ''' </summary>
    Private Shared Function SetInGrid(ByVal options As ApplicationOptions, ByVal name As String, ByVal value As Integer) As Integer
        ' Going through TypeDescriptor runs the setter by the same path as an edit in the grid,
        ' and reading back through the descriptor shows what the object actually kept.
        Dim descriptor As PropertyDescriptor = TypeDescriptor.GetProperties(options)(name)
        descriptor.SetValue(options, value)
        Return CInt(descriptor.GetValue(options))
    End Function

    <Fact>
    Public Sub NewOptionsHoldTheDefaultsAndInRangeValuesAreTaken()
        Dim options As New ApplicationOptions()
        ' ShouldSerializeValue is False when a property holds its default value, so a new object
        ' must report False for every browsable property.
        For Each descriptor As PropertyDescriptor In TypeDescriptor.GetProperties(options, {BrowsableAttribute.Yes})
            Assert.False(descriptor.ShouldSerializeValue(options), descriptor.Name)
        Next
        Assert.Equal(PropertiesManagement.WhenApplyingChangesEnum.None, options.WhenApplyingChanges)

        ' Each tuple is a property name, its lowest accepted value and its highest; for example,
        ' InternetTimeOut must take both 3 and 180.
        For Each bounds In {(NameOf(options.SecondsWatcherQueryWithin), 1, 50), (NameOf(options.InternetTimeOut), 3, 180),
                            (NameOf(options.DisplayTimeNotification), 3, 30), (NameOf(options.InternetIntervalSearchUpdates), 5, 1440)}
            ' Resetting the flag here means the check below sees only what setting this one
            ' property did.
            options.WhenApplyingChanges = PropertiesManagement.WhenApplyingChangesEnum.None
            Assert.Equal(bounds.Item3, SetInGrid(options, bounds.Item1, bounds.Item3))
            Assert.Equal(bounds.Item2, SetInGrid(options, bounds.Item1, bounds.Item2))
            ' Only these two properties are expected to set WhenApplyingChanges to Soon; the other
            ' two must leave it at None.
            Dim appliesSoon As Boolean = bounds.Item1 = NameOf(options.DisplayTimeNotification) OrElse
                                         bounds.Item1 = NameOf(options.InternetIntervalSearchUpdates)
            Assert.Equal(appliesSoon, options.WhenApplyingChanges = PropertiesManagement.WhenApplyingChangesEnum.Soon)
        Next
    End Sub

    <Fact>
    Public Sub OutOfRangeValuesAreRefusedAndReportedOnce()
        Dim options As New ApplicationOptions()
        Dim reported As New List(Of BelvitraIOEventArgs)
        AddHandler options.ManagedError, Sub(sender, e) reported.Add(e)

        ' Each value lies one step outside an accepted range; for example, 0 and 51 lie just
        ' outside 1 through 50.
        For Each refused In {(NameOf(options.SecondsWatcherQueryWithin), 0), (NameOf(options.SecondsWatcherQueryWithin), 51),
                             (NameOf(options.DisplayTimeNotification), 2), (NameOf(options.DisplayTimeNotification), 31),
                             (NameOf(options.InternetTimeOut), 2), (NameOf(options.InternetTimeOut), 181),
                             (NameOf(options.InternetIntervalSearchUpdates), 4), (NameOf(options.InternetIntervalSearchUpdates), 1441)}
            Dim before As Integer = CInt(TypeDescriptor.GetProperties(options)(refused.Item1).GetValue(options))
            ' Clearing here lets Assert.Single prove that this one refusal raised ManagedError
            ' exactly once.
            reported.Clear()
            Assert.Equal(before, SetInGrid(options, refused.Item1, refused.Item2))
            Dim refusal As ArgumentOutOfRangeException = Assert.IsType(Of ArgumentOutOfRangeException)(Assert.Single(reported).Exception)
            ' ParamName is expected to be the setter's full name followed directly by the refused
            ' value, such as "AppOptionsAndSettings.ApplicationOptions.set_InternetTimeOut181".
            Assert.Equal($"AppOptionsAndSettings.ApplicationOptions.set_{refused.Item1}{refused.Item2}", refusal.ParamName)
        Next
    End Sub

    <Fact>
    Public Sub SavedOptionsAreReadBack()
        ' Each property is given a set value, and the round trip through BinaryFormatter must
        ' bring every one back.
        Dim read As ApplicationOptions = SaveAndRead(New ApplicationOptions() With {
            .ActiveApplicationLOG = True, .AutoRun = False, .SecondsWatcherQueryWithin = 7,
            .DisplayTimeNotification = 12, .InternetTimeOut = 60, .InternetIntervalSearchUpdates = 30})
        Assert.True(read.ActiveApplicationLOG)
        Assert.False(read.AutoRun)
        Assert.Equal(7, read.SecondsWatcherQueryWithin)
        Assert.Equal(12, read.DisplayTimeNotification)
        Assert.Equal(60, read.InternetTimeOut)
        Assert.Equal(30, read.InternetIntervalSearchUpdates)
    End Sub

    <Fact>
    Public Sub Version0DataIsUpgraded()
        ' The stored value 2 for InternetIntervalSearchUpdates lies below the lowest value now
        ' accepted, and the test expects reading it to give 5.
        Dim read As ApplicationOptions = SaveAndRead(New StoredData From {
            {"_ClassVersion", 0}, {"ActiveApplicationLOG", True}, {"AutoRun", False}, {"SecondsWatcherQueryWithin", 7},
            {"DisplayTimeNotification", 12}, {"InternetTimeOut", 60}, {"InternetIntervalSearchUpdates", 2}})
        Assert.True(read.ActiveApplicationLOG)
        Assert.False(read.AutoRun)
        Assert.Equal(60, read.InternetTimeOut)
        Assert.Equal(5, read.InternetIntervalSearchUpdates)
    End Sub

    <Fact>
    Public Sub Version1DataLackingAValueIsRefused()
        ' Version 1 data that holds only one value must make reading fail rather than fill in the
        ' rest.
        Dim failure As Exception = Record.Exception(Function() SaveAndRead(New StoredData From {{"_ClassVersion", 1}, {"ActiveApplicationLOG", True}}))
        ' An exception thrown while the formatter builds the object can arrive wrapped, so
        ' GetBaseException is used to reach the innermost one.
        Assert.IsType(Of UpgradeDataNotProvidedException(Of ApplicationOptions))(failure.GetBaseException())
    End Sub

    <Fact>
    Public Sub CloneIsIndependentOfTheOriginal()
        Dim original As New ApplicationOptions() With {.InternetTimeOut = 60, .AutoRun = False}
        Dim copy As ApplicationOptions = DirectCast(original.Clone(), ApplicationOptions)
        Assert.Equal(60, copy.InternetTimeOut)
        ' Changing both a number and a flag on the copy shows that neither is shared with the
        ' original.
        copy.InternetTimeOut = 90
        copy.AutoRun = True
        Assert.Equal(60, original.InternetTimeOut)
        Assert.False(original.AutoRun)
    End Sub
End Class
