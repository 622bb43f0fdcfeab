Imports System.Reflection

' Helpers for the tests: a program's main form as its My.MyApplication makes it at start, and a
' form's controls found by name, as a user clicks and reads them.
Module Ui
    Function MainForm(ByVal program As Assembly) As Form
        Dim app As Object = Activator.CreateInstance(program.GetType(program.GetName().Name & ".My.MyApplication"), True)
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        app.GetType().GetMethod("OnCreateMainForm", flags).Invoke(app, Nothing)
        Dim form As Form = CType(app.GetType().GetProperty("MainForm", flags).GetValue(app), Form)
        form.Show()
        Return form
    End Function

    Function Find(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function
End Module
