''' <summary>
''' Drives Form_Main as a user does: shows it, finds its controls by name, presses its buttons and
''' answers the dialogs and message boxes that a press opens. Dispose closes an open card.
''' </summary>
Public Class MainWindow
    Implements IDisposable

    Public ReadOnly Form As New Form_Main()
    ''' <summary>The button that a dialog opened by Press is answered with.</summary>
    Public DialogButton As String = "button_Ok"

    Public Sub New()
        Form.Show()
    End Sub

    Public Function Find(Of T As Control)(ByVal name As String) As T
        Return CType(Form.Controls.Find(name, True)(0), T)
    End Function

    Public Function Items(ByVal name As String) As String()
        Return Find(Of ListBox)(name).Items.Cast(Of Object).Select(Function(o) o.ToString()).ToArray()
    End Function

    ''' <summary>
    ''' Presses a button of the main window. A dialog that opens gets fields, pairs of a text box's
    ''' name and its text, and is answered with DialogButton, or with Cancel if it is still open
    ''' after that; a message box is closed. Returns each message box as "caption: text", one a line.
    ''' </summary>
    Public Function Press(ByVal name As String, ByVal ParamArray fields() As String) As String
        Dim shown As String = ""
        Dim answered As New List(Of Form)
        Dim tick As EventHandler =
            Sub()
                ' Only the topmost of the dialog and the message boxes it opens is answered.
                Dim f As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(o) o IsNot Form And o.Modal)
                If f Is Nothing Then Return
                ' Mono's message box keeps its text in this field.
                Dim text = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                If text IsNot Nothing Then
                    shown &= f.Text & ": " & text.GetValue(f).ToString() & vbLf
                    f.Close()
                ElseIf answered.Contains(f) Then
                    CType(f.Controls.Find("button_Cancel", True)(0), Button).PerformClick()
                Else
                    answered.Add(f)
                    For i As Integer = 0 To fields.Length - 2 Step 2
                        f.Controls.Find(fields(i), True)(0).Text = fields(i + 1)
                    Next
                    CType(f.Controls.Find(DialogButton, True)(0), Button).PerformClick()
                End If
            End Sub
        ' A timer does not tick while its own Tick waits in a message box that a dialog's button
        ' opened, so a second one closes that box.
        Dim timers() As Timer = {New Timer With {.Interval = 50}, New Timer With {.Interval = 50}}
        For Each t As Timer In timers
            AddHandler t.Tick, tick
            t.Start()
        Next
        Find(Of Button)(name).PerformClick()
        For Each t As Timer In timers
            t.Dispose()
        Next
        Return shown
    End Function

    ''' <summary>Opens card 0, initialises channel 0 through the dialog and selects it.</summary>
    Public Sub OpenChannel()
        Press("button_Open")
        Press("button_Init")
        Find(Of ListBox)("listBox_hChannel").SelectedIndex = 0
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Find(Of Button)("button_Close").Enabled Then Press("button_Close")
        Form.Close()
        Form.Dispose()
    End Sub
End Class
