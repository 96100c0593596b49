' Starts AutoUpdate.exe from the assembly's own folder once an install has been committed.
' RunInstaller(True) lets installation tools find the class. Install, Commit and Rollback only
' pass savedState on to the base installer, and the Committing handler is empty, so the Committed
' handler holds all added behavior.
Imports System.Configuration.Install
Imports System.ComponentModel
Imports System.Collections


<RunInstaller(True)> Public Class Installer
    Inherits System.Configuration.Install.Installer

    Public Sub New()
        MyBase.New()

    End Sub

    Private Sub MyInstaller_Committing(ByVal sender As System.Object, ByVal e As System.Configuration.Install.InstallEventArgs) Handles Me.Committing

    End Sub

    Private Sub MyInstaller_Committed(ByVal sender As System.Object, ByVal e As System.Configuration.Install.InstallEventArgs) Handles Me.Committed
        Try
            ' Setting the working directory to the assembly folder first means AutoUpdate.exe
            ' inherits that folder as its current directory. Any failure in either step is
            ' swallowed by the empty Catch.
            IO.Directory.SetCurrentDirectory(IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.Location))
            System.Diagnostics.Process.Start(IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.Location) & "\AutoUpdate.exe")
        Catch
        End Try
    End Sub

    Public Overrides Sub Install(ByVal savedState As IDictionary)

        MyBase.Install(savedState)

    End Sub

    Public Overrides Sub Commit(ByVal savedState As IDictionary)

        MyBase.Commit(savedState)

    End Sub

    Public Overrides Sub Rollback(ByVal savedState As IDictionary)

        MyBase.Rollback(savedState)

    End Sub

End Class
