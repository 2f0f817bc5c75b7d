' Holds a user's contact details in string fields and copies them to and from a key under
' HKEY_CURRENT_USER. Both methods derive the same key path from Application.UserAppDataRegistry,
' so a save and a later read meet at one location. Saving writes every field, and reading loads
' them only when a FirstName value exists. Both methods return False on any exception instead of
' throwing.
Imports System
Imports Microsoft.Win32


Public Class UserInfo
    ''' <summary>
    ''' Each field starts as an empty string, so a field that is never loaded reads as "" rather
    ''' than Nothing.
    ''' </summary>
    Public sFirstName As String = ""
    Public sLastName As String = ""
    Public sAddress As String = ""
    Public sCity As String = ""
    Public sState As String = ""
    Public sPostCode As String = ""
    Public sCountry As String = ""
    Public sPhone As String = ""
    Public sEmail As String = ""
    Public sOccupation As String = ""
    Public sStatus As String = ""

    Public Function SavetoRegistry() As Boolean
        Try
            Dim sDirSave As String = Application.UserAppDataRegistry.Name
            ' The last path segment is dropped, then everything up to the first backslash. For
            ' example, "HKEY_CURRENT_USER\Software\Co\App\Ver" becomes "Software\Co\App", a path
            ' relative to Registry.CurrentUser.
            sDirSave = sDirSave.Substring(0, sDirSave.LastIndexOf("\"))
            sDirSave = sDirSave.Substring(sDirSave.IndexOf("\") + 1)
            ' CreateSubKey opens the key, or creates it when absent, and each value is stored
            ' under its field's name.
            Registry.CurrentUser.CreateSubKey(sDirSave).SetValue("FirstName", sFirstName)
            Registry.CurrentUser.CreateSubKey(sDirSave).SetValue("LastName", sLastName)
            Registry.CurrentUser.CreateSubKey(sDirSave).SetValue("Address", sAddress)
            Registry.CurrentUser.CreateSubKey(sDirSave).SetValue("City", sCity)
            Registry.CurrentUser.CreateSubKey(sDirSave).SetValue("State", sState)
            Registry.CurrentUser.CreateSubKey(sDirSave).SetValue("PostCode", sPostCode)
            Registry.CurrentUser.CreateSubKey(sDirSave).SetValue("Country", sCountry)
            Registry.CurrentUser.CreateSubKey(sDirSave).SetValue("Phone", sPhone)
            Registry.CurrentUser.CreateSubKey(sDirSave).SetValue("Email", sEmail)
            Registry.CurrentUser.CreateSubKey(sDirSave).SetValue("Occupation", sOccupation)
            Registry.CurrentUser.CreateSubKey(sDirSave).SetValue("Status", sStatus)

        Catch ex As Exception
            ' Values written before the failing call stay in the registry.
            Return False
        End Try

        Return True


    End Function

    Public Function ReadFromRegistry() As Boolean
        Try
            ' The path is derived exactly as in SavetoRegistry, so both methods use one key.
            Dim sDirSave As String = Application.UserAppDataRegistry.Name
            sDirSave = sDirSave.Substring(0, sDirSave.LastIndexOf("\"))
            sDirSave = sDirSave.Substring(sDirSave.IndexOf("\") + 1)

            ' FirstName acts as the marker that details were saved, even when it is empty. Without
            ' it every field keeps its current value and True is still returned.
            If Registry.CurrentUser.OpenSubKey(sDirSave).GetValue("FirstName") IsNot Nothing Then
                ' GetValue returns an Object that is converted to String on assignment. A value
                ' missing from the key comes back as Nothing, so that field becomes Nothing rather
                ' than "".
                sFirstName = Registry.CurrentUser.CreateSubKey(sDirSave).GetValue("FirstName")
                sLastName = Registry.CurrentUser.CreateSubKey(sDirSave).GetValue("LastName")
                sAddress = Registry.CurrentUser.CreateSubKey(sDirSave).GetValue("Address")
                sCity = Registry.CurrentUser.CreateSubKey(sDirSave).GetValue("City")
                sState = Registry.CurrentUser.CreateSubKey(sDirSave).GetValue("State")
                sPostCode = Registry.CurrentUser.CreateSubKey(sDirSave).GetValue("PostCode")
                sCountry = Registry.CurrentUser.CreateSubKey(sDirSave).GetValue("Country")
                sPhone = Registry.CurrentUser.CreateSubKey(sDirSave).GetValue("Phone")
                sEmail = Registry.CurrentUser.CreateSubKey(sDirSave).GetValue("Email")
                sOccupation = Registry.CurrentUser.CreateSubKey(sDirSave).GetValue("Occupation")
                sStatus = Registry.CurrentUser.CreateSubKey(sDirSave).GetValue("Status")
            End If
        Catch ex As Exception
            ' This also covers a key that was never created: OpenSubKey then returns Nothing, and
            ' calling GetValue on it throws.
            Return False
        End Try

        Return True

    End Function
End Class
