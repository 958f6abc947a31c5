' Gets a path's extension, file name and folder from FileInfo, which works from the path string,
' so the file need not exist.
Imports System.IO

Public Class Helper
    Public Function GetSuffix(ByVal strFilename As String) As String
        ' Any error, such as an empty or invalid path, is skipped, so the caller gets the empty
        ' string set below instead of an exception.
        On Error Resume Next
        Dim strSuffix As String = ""
        Dim myInfo As New FileInfo(strFilename)
        strSuffix = myInfo.Extension.ToString
        Return strSuffix
    End Function


    Public Function GetShortName(ByVal strFilename As String) As String
        On Error Resume Next
        Dim strName As String = ""
        Dim myInfo As New FileInfo(strFilename)
        strName = myInfo.Name.ToString
        Return strName
    End Function

    Public Function GetPath(ByVal strFilename As String) As String
        On Error Resume Next
        Dim strPath As String = ""
        Dim myInfo As New System.IO.FileInfo(strFilename)
        strPath = myInfo.DirectoryName.ToString
        Return strPath
    End Function


End Class
