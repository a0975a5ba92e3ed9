' Stand-in for ZipLib.Zip, the outside zip component that MDIParent1 holds (no registry serves
' it). It keeps the members that the program calls and hands the zip work to SharpZipLib. As the
' component did, it tells the end of each job through ZipEnd or ZipError, raised from the message
' loop after the call has returned.
Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip

Namespace Global.ZipLib
    Public Class Zip
        Inherits System.ComponentModel.Component

        Public Class ErrorEventArgs
            Inherits EventArgs
        End Class

        Public Event ZipEnd(ByVal sender As Object, ByVal e As EventArgs)
        Public Event ZipError(ByVal sender As Object, ByVal e As ErrorEventArgs)

        Public Property Activate As String
        Public Property Password As String
        Public Property Comment As String

        ''' <summary>
        ''' The archive's comment, or an empty string where the file is no zip archive.
        ''' </summary>
        Public Function ZipInfo(ByVal ZipFileName As String) As String
            Try
                Using Archive As New ZipFile(ZipFileName)
                    Return Archive.ZipFileComment
                End Using
            Catch ex As Exception When TypeOf ex Is ZipException OrElse TypeOf ex Is IOException
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' Zips the folder's subfolders and files, named relative to the folder, with Password and
        ''' Comment.
        ''' </summary>
        Public Sub ZipDir(ByVal ZipFileName As String, ByVal Folder As String)
            Report(Sub()
                       Dim Root As String = New DirectoryInfo(Folder).FullName
                       Using Output As New ZipOutputStream(File.Create(ZipFileName))
                           Output.Password = Password
                           Output.SetComment(Comment)
                           For Each Name As String In Directory.GetDirectories(Root, "*", SearchOption.AllDirectories)
                               Output.PutNextEntry(New ZipEntry(ZipEntry.CleanName(Name.Substring(Root.Length + 1)) & "/"))
                           Next
                           For Each Name As String In Directory.GetFiles(Root, "*", SearchOption.AllDirectories)
                               Output.PutNextEntry(New ZipEntry(ZipEntry.CleanName(Name.Substring(Root.Length + 1))))
                               Using Input As FileStream = File.OpenRead(Name)
                                   Input.CopyTo(Output)
                               End Using
                           Next
                       End Using
                   End Sub)
        End Sub

        Public Sub UnZipDir(ByVal ZipFileName As String, ByVal Folder As String)
            Report(Sub()
                       Dim Extractor As New FastZip()
                       Extractor.Password = Password
                       Extractor.CreateEmptyDirectories = True
                       Extractor.ExtractZip(ZipFileName, Folder, Nothing)
                   End Sub)
        End Sub

        Private Sub Report(ByVal Job As Action)
            Dim Failed As Boolean = False
            Try
                Job()
            Catch ex As Exception
                Failed = True
            End Try
            Dim Tick As New Timer With {.Interval = 1}
            AddHandler Tick.Tick, Sub()
                                      Tick.Dispose()
                                      If Failed Then
                                          RaiseEvent ZipError(Me, New ErrorEventArgs)
                                      Else
                                          RaiseEvent ZipEnd(Me, EventArgs.Empty)
                                      End If
                                  End Sub
            Tick.Start()
        End Sub
    End Class
End Namespace
