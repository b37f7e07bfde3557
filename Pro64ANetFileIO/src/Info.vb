' Gives the About box this library's assembly through AssemblyReference, and through
' AssociatedAssemblies a new array that starts with the network manager library's assembly and is
' followed by the assemblies that library lists.
Imports System.Reflection

''' <summary>
''' This library's assembly and the assemblies it builds on, for the About box.
''' </summary>
Public NotInheritable Class Info
    Public Shared ReadOnly Property AssemblyReference() As Assembly
        Get
            Return Assembly.GetExecutingAssembly()
        End Get
    End Property

    Public Shared ReadOnly Property AssociatedAssemblies() As Assembly()
        Get
            Dim assemblyList As New List(Of Assembly)
            assemblyList.Add(Pro64AnetNim.DataInterface.NetworkManager.Info.AssemblyReference)
            For Each a As Assembly In Pro64AnetNim.DataInterface.NetworkManager.Info.AssociatedAssemblies
                ' Contains skips an assembly already in the list, so each one appears once, at its
                ' first position.
                If Not assemblyList.Contains(a) Then assemblyList.Add(a)
            Next
            Return assemblyList.ToArray()
        End Get
    End Property
End Class
