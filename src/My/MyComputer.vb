' Stand-in for one member of Visual Basic's runtime: under Mono,
' FileSystem.DeleteFile(file, UIOption, RecycleOption) deletes a directory instead of the file and
' throws, so Excel.OpenSpreadsheet could not replace an existing spreadsheet. This FileSystem
' shadows the runtime's with just the members the program calls; DeleteFile deletes the file
' itself, and the others hand on to the runtime.

Namespace My

    Partial Friend Class MyComputer

        Public Shadows ReadOnly Property FileSystem() As FileSystemStandIn
            Get
                Return New FileSystemStandIn(MyBase.FileSystem)
            End Get
        End Property

        Friend Class FileSystemStandIn
            Private runtimeFileSystem As Microsoft.VisualBasic.MyServices.FileSystemProxy

            Public Sub New(ByVal runtimeFileSystem As Microsoft.VisualBasic.MyServices.FileSystemProxy)
                Me.runtimeFileSystem = runtimeFileSystem
            End Sub

            Public Function FileExists(ByVal file As String) As Boolean
                Return runtimeFileSystem.FileExists(file)
            End Function

            ''' <summary>
            ''' Deletes the file for good; no dialog is shown and nothing goes to the recycle bin.
            ''' </summary>
            Public Sub DeleteFile(ByVal file As String, ByVal showUI As FileIO.UIOption, ByVal recycle As FileIO.RecycleOption)
                System.IO.File.Delete(file)
            End Sub

            Public ReadOnly Property SpecialDirectories() As Microsoft.VisualBasic.MyServices.SpecialDirectoriesProxy
                Get
                    Return runtimeFileSystem.SpecialDirectories
                End Get
            End Property
        End Class

    End Class

End Namespace
