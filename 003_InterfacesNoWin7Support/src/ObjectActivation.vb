' Stands in for COM's GetObject (the VB runtime's Interaction.GetObject), as there is no COM here: GetObject("name:rest")
' makes the class of the program whose ProgId attribute (or full name) is the part before the colon, handing it the
' rest of the moniker when it has a constructor taking a string.
' FileListPopulator's GetObject("winmgmts:\\.\root\cimv2") reaches the WMI stand-in this way.
Imports System.Reflection
Imports System.Runtime.InteropServices

Module ObjectActivation
    Function GetObject(pathName As String) As Object
        Dim colon As Integer = pathName.IndexOf(":"c)
        Dim name As String = If(colon < 0, pathName, pathName.Substring(0, colon))
        Dim rest As String = If(colon < 0, "", pathName.Substring(colon + 1))
        For Each reference As AssemblyName In GetType(ObjectActivation).Assembly.GetReferencedAssemblies()
            Try
                Assembly.Load(reference)
            Catch
            End Try
        Next
        For Each asm As Assembly In AppDomain.CurrentDomain.GetAssemblies()
            Dim types As Type()
            Try
                types = asm.GetTypes()
            Catch ex As ReflectionTypeLoadException
                types = ex.Types
            End Try
            For Each t As Type In types
                If t Is Nothing OrElse t.IsAbstract Then Continue For
                Dim progId = CType(Attribute.GetCustomAttribute(t, GetType(ProgIdAttribute), False), ProgIdAttribute)
                If (progId IsNot Nothing AndAlso String.Equals(progId.Value, name, StringComparison.OrdinalIgnoreCase)) OrElse String.Equals(t.FullName, name, StringComparison.OrdinalIgnoreCase) Then
                    If t.GetConstructor(New Type() {GetType(String)}) IsNot Nothing Then Return Activator.CreateInstance(t, rest)
                    Return Activator.CreateInstance(t)
                End If
            Next
        Next
        Throw New COMException("Cannot create ActiveX component: " & name)
    End Function
End Module
