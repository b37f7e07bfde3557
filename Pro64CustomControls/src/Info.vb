Imports System.Reflection

''' <summary>
''' Reports this assembly and the assemblies it builds on, for the About box.
''' </summary>
Public NotInheritable Class Info

    Public Shared ReadOnly Property AssemblyReference() As Assembly
        Get
            Return Assembly.GetExecutingAssembly()
        End Get
    End Property

    ''' <summary>
    ''' The network manager interface assembly followed by its own associated assemblies, without
    ''' repeats; a new array on every call.
    ''' </summary>
    Public Shared ReadOnly Property AssociatedAssemblies() As Assembly()
        Get
            Dim assemblyList As New List(Of Assembly)
            assemblyList.Add(Pro64AnetNim.DataInterface.NetworkManager.Info.AssemblyReference)
            For Each associated As Assembly In Pro64AnetNim.DataInterface.NetworkManager.Info.AssociatedAssemblies
                If Not assemblyList.Contains(associated) Then
                    assemblyList.Add(associated)
                End If
            Next
            Return assemblyList.ToArray()
        End Get
    End Property

End Class
