Imports System.Reflection
Imports System.Windows.Forms
Imports OPCAutomation
Imports Simple_VB_.NET_OPC_Example
Imports Xunit

' Drives the form as a user does, against the OPCAutomation stand-in. Every click goes through
' ClickAndCloseMessage, so a message box the form shows is read and closed by the test.
Public Class SimpleOPCInterfaceTests
    Implements IDisposable

    Private ReadOnly form As New SimpleOPCInterface()

    Public Sub New()
        form.Show()
        Application.DoEvents()
        form.OPCServerName.Text = "Sim.Server"
        Assert.Null(ClickAndCloseMessage(form.OPCServerConnect))
        Assert.Null(ClickAndCloseMessage(form.AddOPCGroup))
        Dim names() As String = {"Sim.VT_R4", "Sim.VT_I2[3]", "Sim.VT_BSTR[2]", "", "", "", "", "", "", ""}
        For i As Integer = 0 To 9
            Box("_OPCItemName_" & i).Text = names(i)
        Next
        Assert.Null(ClickAndCloseMessage(form.OPCAddItems))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
        form.Dispose()
    End Sub

    Private Function Box(name As String) As Control
        Return form.Controls.Find(name, True).Single()
    End Function

    ' Types text into the row's "Value to Write" box and presses its write button.
    Private Function Write(row As Integer, text As String) As String
        Box("_OPCItemValueToWrite_" & row).Text = text
        Return ClickAndCloseMessage(CType(Box("_OPCItemWriteButton_" & row), Button))
    End Function

    ' The value the stand-in holds for the item of the given row.
    Private Function Stored(row As Integer) As Object
        Dim flags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim group = CType(GetType(SimpleOPCInterface).GetProperty("ConnectedGroup", flags).GetValue(form), OPCGroup)
        Dim serverHandles = CType(GetType(SimpleOPCInterface).GetField("ItemServerHandles", flags).GetValue(form), Array)
        Return group.OPCItems.GetOPCItem(CInt(serverHandles.GetValue(row + 1))).Value
    End Function

    ' Clicks the button; a message box it opens is closed by a timer on this (the UI) thread,
    ' which runs inside the box's modal loop. Returns the box's text, or Nothing.
    Private Function ClickAndCloseMessage(button As Button) As String
        Dim message As String = Nothing
        Using closer As New Timer With {.Interval = 50}
            AddHandler closer.Tick,
                Sub()
                    Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f IsNot form)
                    If box Is Nothing Then Return
                    closer.Stop()
                    Dim text = box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                    message = If(text Is Nothing, box.Text, CStr(text.GetValue(box)))
                    box.Close()
                End Sub
            closer.Start()
            button.PerformClick()
        End Using
        Return message
    End Function

    <Fact>
    Public Sub Adding_items_lists_the_refused_ids_and_opens_only_the_taken_rows_for_writing()
        Box("_OPCItemName_3").Text = "Channel1.Device1.R3"
        Dim message = ClickAndCloseMessage(form.OPCAddItems)

        Assert.Equal("AddItems Server Error:" & vbCrLf & "Channel1.Device1.R3: -1073479673", message)
        Assert.True(Box("_OPCItemWriteButton_2").Enabled)
        Assert.False(Box("_OPCItemWriteButton_3").Enabled)
        Assert.False(Box("_OPCItemValueToWrite_3").Enabled)
    End Sub

    <Fact>
    Public Sub A_scalar_is_written_in_the_items_canonical_type()
        Assert.Null(Write(0, "3.5"))
        Assert.Equal(3.5F, Stored(0))
    End Sub

    <Fact>
    Public Sub An_array_item_gets_one_element_per_comma_separated_value()
        Assert.Null(Write(1, "1,2,3"))
        Assert.Equal(New Short() {1, 2, 3}, Stored(1))
    End Sub

    <Theory>
    <InlineData(0, "abc", "OPC server write item failed with exception: ")>
    <InlineData(1, "1,2", "Write Value: Incorrect Number of Items for Array Size?")>
    <InlineData(1, "1,,3", "Write Value generated Exception: ")>
    <InlineData(1, "1,2,3,4", "Write Value generated Exception: ")>
    Public Sub Bad_text_shows_the_handlers_message_and_writes_nothing(row As Integer, text As String, message As String)
        Dim before = Stored(row)
        Assert.StartsWith(message, Write(row, text))
        Assert.Equal(before, Stored(row))
    End Sub

    <Fact>
    Public Sub The_last_field_keeps_extra_commas_in_a_string_array()
        Assert.Null(Write(2, "a,b,c"))
        Assert.Equal(New String() {"a", "b,c"}, Stored(2))
    End Sub
End Class
