' Shows the combined integer value of Firebird backup and restore option flags as the user ticks
' checkboxes. Each checkbox handler calls one of two rebuild routines, one for backup and one for
' restore. Each routine clears its service's Options, ORs in the flag for every ticked box, and
' writes the result as a number to a text box. The FbBackup and FbRestore objects only carry these
' Options values; nothing on this form starts a backup or restore.
Imports FirebirdSql.Data.Services

Public Class fclsBackupRestoreFlagTesting

    ''' <summary>
    ''' Each service object holds the Options value that its rebuild routine overwrites on every
    ''' checkbox change.
    ''' </summary>
    Private WithEvents backupSvc As New FbBackup
    Private WithEvents restoreSvc As New FbRestore

    Private Sub fclsBackupRestoreFlagTesting_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Shows the services' starting Options before any box is touched. CInt turns the enum into
        ' its underlying integer, so the box shows a number rather than flag names.
        txtBackupFlagStatus.Text = CStr(CInt(backupSvc.Options))
        txtRestoreFlagStatus.Text = CStr(CInt(restoreSvc.Options))
    End Sub

    ''' <summary>
    ''' Every restore checkbox calls the same full rebuild. The shown value therefore depends only
    ''' on which boxes are ticked now, not on the order they were clicked.
    ''' </summary>
    Private Sub cbxIndividualCommit_CheckedChanged(sender As Object, e As EventArgs) Handles cbxIndividualCommit.CheckedChanged
        UpdateRestoreFlags()
    End Sub

    Private Sub cbxUseAllSpaces_CheckedChanged(sender As Object, e As EventArgs) Handles cbxUseAllSpaces.CheckedChanged
        UpdateRestoreFlags()
    End Sub

    Private Sub cbxNoConstraints_CheckedChanged(sender As Object, e As EventArgs) Handles cbxNoConstraints.CheckedChanged
        UpdateRestoreFlags()
    End Sub

    Private Sub cbxNoShadows_CheckedChanged(sender As Object, e As EventArgs) Handles cbxNoShadows.CheckedChanged
        UpdateRestoreFlags()
    End Sub

    Private Sub cbxDeactivateIndexes_CheckedChanged(sender As Object, e As EventArgs) Handles cbxDeactivateIndexes.CheckedChanged
        UpdateRestoreFlags()
    End Sub

    Private Sub cbxReplaceDatabase_CheckedChanged(sender As Object, e As EventArgs) Handles cbxReplaceDatabase.CheckedChanged
        UpdateRestoreFlags()
    End Sub

    Private Sub cbxCreateDatabase_CheckedChanged(sender As Object, e As EventArgs) Handles cbxCreateDatabase.CheckedChanged
        UpdateRestoreFlags()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Backup checkboxes follow the same pattern, each calling the full backup rebuild instead of
    ''' toggling a single bit.
    ''' </summary>
    Private Sub cbxUseNonTransportable_CheckedChanged(sender As Object, e As EventArgs) Handles cbxUseNonTransportable.CheckedChanged
        UpdateBackupFlags()
    End Sub

    Private Sub cbxSuppressTriggers_CheckedChanged(sender As Object, e As EventArgs) Handles cbxSuppressTriggers.CheckedChanged
        UpdateBackupFlags()
    End Sub

    Private Sub cbConvertExternal_CheckedChanged(sender As Object, e As EventArgs) Handles cbxConvertExternal.CheckedChanged
        UpdateBackupFlags()
    End Sub

    Private Sub cbxMetadataOnly_CheckedChanged(sender As Object, e As EventArgs) Handles cbxMetadataOnly.CheckedChanged
        UpdateBackupFlags()
    End Sub

    Private Sub cbxIgnoreLimbo_CheckedChanged(sender As Object, e As EventArgs) Handles cbxIgnoreLimbo.CheckedChanged
        UpdateBackupFlags()
    End Sub

    Private Sub cbxIgnoreCheckSum_CheckedChanged(sender As Object, e As EventArgs) Handles cbxIgnoreCheckSum.CheckedChanged
        UpdateBackupFlags()
    End Sub

    Private Sub cbxNoGarbageCollection_CheckedChanged(sender As Object, e As EventArgs) Handles cbxNoGarbageCollection.CheckedChanged
        UpdateBackupFlags()
    End Sub

    Private Sub cbxUncompressedBackup_CheckedChanged(sender As Object, e As EventArgs) Handles cbxUncompressedBackup.CheckedChanged
        UpdateBackupFlags()
    End Sub

    Private Sub UpdateRestoreFlags()
        ' The reset is needed because OR only adds bits. Without it, unticking a box would leave
        ' its flag set. For example, with Create and Replace ticked, unticking Replace rebuilds
        ' from zero and leaves only Create.
        restoreSvc.Options = 0
        If cbxCreateDatabase.Checked Then restoreSvc.Options = restoreSvc.Options Or FbRestoreFlags.Create
        If cbxReplaceDatabase.Checked Then restoreSvc.Options = restoreSvc.Options Or FbRestoreFlags.Replace
        If cbxDeactivateIndexes.Checked Then restoreSvc.Options = restoreSvc.Options Or FbRestoreFlags.DeactivateIndexes
        If cbxNoShadows.Checked Then restoreSvc.Options = restoreSvc.Options Or FbRestoreFlags.NoShadow
        If cbxNoConstraints.Checked Then restoreSvc.Options = restoreSvc.Options Or FbRestoreFlags.NoValidity
        If cbxUseAllSpaces.Checked Then restoreSvc.Options = restoreSvc.Options Or FbRestoreFlags.UseAllSpace
        If cbxIndividualCommit.Checked Then restoreSvc.Options = restoreSvc.Options Or FbRestoreFlags.IndividualCommit

        ' The text box shows the merged Options as a decimal integer, which lets you read the
        ' effect of each flag combination directly.
        txtRestoreFlagStatus.Text = CStr(CInt(restoreSvc.Options))
    End Sub

    Private Sub UpdateBackupFlags()
        ' Starting from zero means the backup value always matches the ticked boxes exactly,
        ' however many times they have been toggled.
        backupSvc.Options = 0
        If cbxUseNonTransportable.Checked Then backupSvc.Options = backupSvc.Options Or FbBackupFlags.NonTransportable
        If cbxNoGarbageCollection.Checked Then backupSvc.Options = backupSvc.Options Or FbBackupFlags.NoGarbageCollect
        If cbxIgnoreCheckSum.Checked Then backupSvc.Options = backupSvc.Options Or FbBackupFlags.IgnoreChecksums
        If cbxIgnoreLimbo.Checked Then backupSvc.Options = backupSvc.Options Or FbBackupFlags.IgnoreLimbo
        If cbxMetadataOnly.Checked Then backupSvc.Options = backupSvc.Options Or FbBackupFlags.MetaDataOnly
        If cbxSuppressTriggers.Checked Then backupSvc.Options = backupSvc.Options Or FbBackupFlags.NoDatabaseTriggers
        If cbxConvertExternal.Checked Then backupSvc.Options = backupSvc.Options Or FbBackupFlags.Convert
        If cbxUncompressedBackup.Checked Then backupSvc.Options = backupSvc.Options Or FbBackupFlags.Expand

        ' Shows the merged backup Options as a decimal integer, matching the format of the restore
        ' display.
        txtBackupFlagStatus.Text = CStr(CInt(backupSvc.Options))
    End Sub
End Class
