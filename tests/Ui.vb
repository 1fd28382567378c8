Imports System.ComponentModel
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives FormView as Sub Main joins it: the form is created and shown so that Load runs, and
''' modal boxes are answered from a timer.
''' </summary>
Friend Module Ui

    Friend Function OpenMainForm() As FormView
        Dim form As New FormView
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>
    ''' Enters a panel as a user does: picks the page of the tab control on show, types each text in
    ''' its box (box, text, box, text ...) and presses the page's save button.
    ''' </summary>
    Friend Sub SavePanel(ByVal form As FormView, ByVal page As Integer, ByVal button As Button, ByVal ParamArray boxesAndTexts() As Object)
        If form.TabQuadra.Visible Then form.TabQuadra.SelectedIndex = page Else form.tabControl.SelectedIndex = page
        For i As Integer = 0 To boxesAndTexts.Length - 1 Step 2
            CType(boxesAndTexts(i), TextBox).Text = CStr(boxesAndTexts(i + 1))
        Next
        button.PerformClick()
    End Sub

    ''' <summary>Calls a member of the form that the program itself calls, whatever its access.</summary>
    Friend Function CallForm(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Dim method As MethodInfo = target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Try
            Return method.Invoke(target, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    ''' <summary>Raises a file dialog's FileOk, as the dialog does when its OK is pressed.</summary>
    Friend Sub ConfirmFile(ByVal dialog As FileDialog, ByVal fileName As String)
        dialog.FileName = fileName
        CallForm(dialog, "OnFileOk", New CancelEventArgs)
    End Sub

    ''' <summary>
    ''' Runs action on the first modal box that opens over the main window, from a timer, then
    ''' runs start, which opens the box. Returns the text that the box showed.
    ''' </summary>
    Friend Function WithModal(ByVal start As Action, ByVal action As Action(Of Form)) As String
        Dim seen As String = Nothing
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each open As Form In Application.OpenForms
                                       If open.Modal Then
                                           timer.Stop()
                                           seen = ModalText(open)
                                           action(open)
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
        start()
        timer.Stop()
        timer.Dispose()
        Return seen
    End Function

    Private Function ModalText(ByVal box As Form) As String
        Dim field As FieldInfo = box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        Return If(field Is Nothing, box.Text, CStr(field.GetValue(box)))
    End Function

    Friend Sub Answer(ByVal box As Form, ByVal result As DialogResult)
        box.DialogResult = result
    End Sub

    ''' <summary>
    ''' The size that a font dialog holds when given the family of this one at the given size. Mono's
    ''' FontDialog keeps only the sizes of its own list and turns others into 6; Windows keeps any.
    ''' </summary>
    Friend Function DialogFontSize(ByVal fontDialog As FontDialog, ByVal size As Integer) As Single
        Using dialog As New FontDialog
            dialog.Font = New Font(fontDialog.Font.FontFamily, size, fontDialog.Font.Style)
            Return dialog.Font.Size
        End Using
    End Function

    ''' <summary>Runs start and returns the text of any modal box it opened, closing the box.</summary>
    Friend Function ModalShownBy(ByVal start As Action) As String
        Return WithModal(start, Sub(box) Answer(box, DialogResult.Cancel))
    End Function

    ''' <summary>Presses the button of a modal box that shows the given text.</summary>
    Friend Function Press(ByVal box As Control, ByVal text As String) As Boolean
        For Each child As Control In box.Controls
            If TypeOf child Is Button AndAlso child.Text = text Then
                CType(child, Button).PerformClick()
                Return True
            End If
            If Press(child, text) Then Return True
        Next
        Return False
    End Function

End Module
