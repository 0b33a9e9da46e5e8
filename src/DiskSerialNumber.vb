Imports System.Runtime.InteropServices
Public Class DiskSerialNumber

#Region "WindowsAPI"

    Private Declare Function GetVolumeInformation Lib "kernel32.dll" Alias _
    "GetVolumeInformation" (ByVal lpRootPathName As String, _
    ByVal lpVolumeNameBuffer As System.Text.StringBuilder, _
    ByVal nVolumeNameSize As Integer, _
    ByRef lpVolumeSerialNumber As Integer, _
    ByRef lpMaximumComponentLength As Integer, _
    ByRef lpFileSystemFlags As Integer, ByVal lpFileSystemNameBuffer As _
    System.Text.StringBuilder, ByVal nFileSystemNameSize As Integer) _
    As Boolean

#End Region
    ' Add the above defined Function to our class
    ' Then provide a simplified Interface to that Sub that
    ' Collects the information neccesary

    Function GetSerialNumber(ByRef strDrive As String) As Integer

        Dim SerNum As Integer
        Dim lpVolumeSerialNumber As Integer
        'these variables are not required - but can be returned with the API 
        'call - they could be used to obtain more information about the 
        'drive 
        Dim lpMaximumComponentLength As Integer
        Dim lpFileSystemFlags As Integer
        ' Both capacities must match the 256 sizes passed to the call below.
        Dim VolumeNameBuffer As New System.Text.StringBuilder(256)
        Dim FileSystemNameBuffer As New System.Text.StringBuilder(256)

        ' Not binds looser than =, so this reads Not (result = 0) and a True return passes. On
        ' failure no Return runs, so the caller gets 0.
        If Not GetVolumeInformation(strDrive, VolumeNameBuffer, _
        256, lpVolumeSerialNumber, lpMaximumComponentLength, _
        lpFileSystemFlags, FileSystemNameBuffer, 256) = 0 Then

            ' The serial fills all 32 bits, so values with the top bit set come back negative.
            SerNum = lpVolumeSerialNumber
            Return SerNum

        End If

    End Function

End Class
