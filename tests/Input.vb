Imports System.IO
Imports System.Reflection

''' <summary>
''' Drives the program as a person does: mouse and key events raised on a control the way Windows
''' Forms raises them, and modal dialogs answered as they open.
''' </summary>
Module Input
    ''' <summary>
    ''' The main window, shown and painted once, so that every charge holds its Force.
    ''' </summary>
    Function Shown() As ScopeForm
        Dim f As New ScopeForm()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Function ScopeWith(ByVal ParamArray charges() As Charge) As ChargeScope
        Dim scope As New ChargeScope()
        For Each c As Charge In charges
            scope.AddCharge(c)
        Next
        Return scope
    End Function

    ''' <summary>
    ''' Runs the action in a new empty working directory, where the program keeps its
    ''' charge_configs.xml, and forgets the configurations it saved or loaded there.
    ''' </summary>
    Sub InNewDirectory(ByVal action As Action)
        Dim previous As String = Environment.CurrentDirectory
        Environment.CurrentDirectory = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Try
            action()
        Finally
            Environment.CurrentDirectory = previous
            ApplicationState.Current.ChargeConfigs.Clear()
        End Try
    End Sub

    ''' <summary>
    ''' Calls the control's protected On... method, for example "OnMouseDown", with e.
    ''' </summary>
    Sub Raise(ByVal target As Control, ByVal name As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, New Object() {e})
    End Sub

    Function Mouse(ByVal p As Point, Optional ByVal delta As Integer = 0) As MouseEventArgs
        Return New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, delta)
    End Function

    ''' <summary>
    ''' Presses the left button at the first point, moves through the others and releases there.
    ''' </summary>
    Sub Drag(ByVal target As Control, ByVal ParamArray path() As Point)
        Raise(target, "OnMouseDown", Mouse(path(0)))
        For Each p As Point In path.Skip(1)
            Raise(target, "OnMouseMove", Mouse(p))
        Next
        Raise(target, "OnMouseUp", Mouse(path(path.Length - 1)))
    End Sub

    ''' <summary>
    ''' Answers the next modal dialogs, one answer each: it goes into the dialog's TextBox, if it
    ''' has one, and then the dialog's accept button, or else its first button, is pressed. The
    ''' returned list gathers the texts of the answered dialogs' controls.
    ''' </summary>
    Function AnswerDialogs(ByVal ParamArray answers() As String) As List(Of String)
        Dim texts As New List(Of String)
        Dim answered As New List(Of Form)
        Dim ticker As New System.Windows.Forms.Timer() With {.Interval = 50}
        AddHandler ticker.Tick, Sub()
                                    Dim dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(d) d.Modal AndAlso Not answered.Contains(d))
                                    If dialog Is Nothing Then Return
                                    answered.Add(dialog)
                                    If answered.Count = answers.Length Then ticker.Stop()
                                    For Each c As Control In dialog.Controls
                                        texts.Add(c.Text)
                                        If TypeOf c Is TextBox Then c.Text = answers(answered.Count - 1)
                                    Next
                                    Dim accept As IButtonControl = If(dialog.AcceptButton, dialog.Controls.OfType(Of Button)().First())
                                    accept.PerformClick()
                                End Sub
        ticker.Start()
        Return texts
    End Function
End Module
