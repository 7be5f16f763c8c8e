Imports System.IO
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' Points My.Settings at a test registry key and a random temporary folder, fills them with a
''' nested subkey and a file, then checks that RemoveSettingsAndDatabase deletes the whole key tree
''' and the folder with its contents. A second call, with neither the key nor the folder left, must
''' still complete without throwing.
''' </summary>
Public Class frmUninstallTests

    <Fact>
    Public Sub RemoveDeletesTheSettingsKeyAndTheDatabaseFolder()
        My.Settings.SettingsKey = "Software\My_Movies_Clean_Tool_Tests"
        My.Settings.DatabaseFolder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(My.Settings.SettingsKey & "\Sub")
            key.SetValue("Value", "x")
        End Using
        Directory.CreateDirectory(My.Settings.DatabaseFolder)
        File.WriteAllText(Path.Combine(My.Settings.DatabaseFolder, "movies.db"), "x")
        Using form As New frmUninstall()
            form.RemoveSettingsAndDatabase()
            Assert.Null(Registry.CurrentUser.OpenSubKey(My.Settings.SettingsKey))
            Assert.False(Directory.Exists(My.Settings.DatabaseFolder))
            ' With neither left, the removal completes all the same.
            form.RemoveSettingsAndDatabase()
        End Using
    End Sub

End Class
