Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAbbreviationDatabaseDumpByExpansion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AllHandlesInListDatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSqdbRemoveLeadingAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDef2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDef2Item As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRunFromPortableDrive As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDanceTemplateManager As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPartsDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpgradeDataFilesFromWeb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeqMoveBetween As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeqMoveAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpgradeProgramFromWeb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMusicRecorder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuContraCallsDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWebChangeList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCreateUpgradeFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpgContraCalls As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpgParseDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpgAbbreviationDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpgGetinDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpgGetoutDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpgSnapshotDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSqdbMoveProofreadExtractGo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRegistryViewer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUploadEllavanChestMdb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHowToUpgrade As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDownloadSeqDatabasesFromWeb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResolveDuplicateSequencesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWebExecuteSql As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSqdbMoveProofreadNewGetin As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDateGroupTable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDateLocationTable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuUploadContraCallsMdb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUploadDefinitionsMdb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUploadFaqMdb As System.Windows.Forms.ToolStripMenuItem
End Class
