Imports System.Reflection
Imports System.Threading

' Reflection and message-pumping helpers the test classes share.
Module TestHelpers

    ' A field of the object or of one of its base classes, public or not.
    Function Field(Of T)(target As Object, name As String) As T
        Dim type As Type = target.GetType()
        While type IsNot Nothing
            Dim found As FieldInfo = type.GetField(name, BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public)
            If found IsNot Nothing Then Return CType(found.GetValue(target), T)
            type = type.BaseType
        End While
        Throw New MissingFieldException(name)
    End Function

    ' The controls of the type below the root, at any depth.
    Function Find(Of T As Control)(root As Control) As List(Of T)
        Dim found As New List(Of T)()
        For Each child As Control In root.Controls
            If TypeOf child Is T Then found.Add(DirectCast(child, T))
            found.AddRange(Find(Of T)(child))
        Next
        Return found
    End Function

    ' The button that shows a bar item in the tool strips below the root.
    Function ViewOf(root As Control, barItem As Object) As ToolStripItem
        Return Find(Of ToolStrip)(root).SelectMany(Function(strip) strip.Items.Cast(Of ToolStripItem)()).Single(Function(item) item.Tag Is barItem)
    End Function

    ' Calls a private method of the object, as its event handler would run.
    Sub Run(target As Object, name As String, ParamArray args As Object())
        target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Sub

    ' Pumps the window messages until the condition holds or the seconds run out; tells whether it holds.
    Function WaitFor(condition As Func(Of Boolean), seconds As Integer) As Boolean
        Dim deadline As DateTime = DateTime.Now.AddSeconds(seconds)
        While Not condition() AndAlso DateTime.Now < deadline
            Application.DoEvents()
            Thread.Sleep(10)
        End While
        Return condition()
    End Function
End Module
