Imports System.Reflection

' The forms share one display and the tests one server stand-in, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Helpers for the tests: a program's main form as its My.MyApplication makes it at start, a form's
' controls found by name, as a user clicks and reads them, and a form's own fields and methods.
Module Ui
    Private Const Hidden As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic

    Function MainForm(ByVal program As Assembly) As Form
        Dim app As Object = Activator.CreateInstance(program.GetType(program.GetName().Name & ".My.MyApplication"), True)
        app.GetType().GetMethod("OnCreateMainForm", Hidden).Invoke(app, Nothing)
        Dim form As Form = CType(app.GetType().GetProperty("MainForm", Hidden).GetValue(app), Form)
        form.Show()
        Return form
    End Function

    Function Find(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    Sub Click(ByVal form As Form, ByVal name As String)
        Find(Of Button)(form, name).PerformClick()
    End Sub

    Function Field(ByVal owner As Object, ByVal name As String) As Object
        Return owner.GetType().GetField(name, Hidden).GetValue(owner)
    End Function

    Function Invoke(ByVal owner As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return owner.GetType().GetMethod(name, Hidden).Invoke(owner, args)
    End Function
End Module

' Starts the server stand-in at the proxies' default address for the tests that call it.
Public Class ServerFixture
    Implements IDisposable

    Private ReadOnly stub As New WsaStub.WsaStub("http://localhost:8080/wsa/wsa1")

    Public Sub Dispose() Implements IDisposable.Dispose
        stub.Dispose()
    End Sub
End Class

<CollectionDefinition("Server")>
Public Class ServerCollection
    Implements ICollectionFixture(Of ServerFixture)
End Class
