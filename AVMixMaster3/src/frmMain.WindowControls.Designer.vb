Partial Class frmMain
    Inherits AV_Mix_Master_3.GradientForm

    Friend WithEvents WMP1 As AV_Mix_Master_3.PlayerControl
    Friend WithEvents lblAppTitle As System.Windows.Forms.Label
    Friend WithEvents tsMainMenu As System.Windows.Forms.ToolStrip
    Friend WithEvents tsMain_Maximize As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsMain_Exit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblPlayListInfo As System.Windows.Forms.Label
    Friend WithEvents panelInfo_lblInfo As System.Windows.Forms.Label
    Friend WithEvents panelInfo_lblTitle As System.Windows.Forms.Label
    Friend WithEvents panelAutoFill As System.Windows.Forms.Panel
    Friend WithEvents lblAutoFillTitle As System.Windows.Forms.Label
    Friend WithEvents tsMain_Kiosk As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsMain_Minimize As System.Windows.Forms.ToolStripButton
    Friend WithEvents panelSearchInfo_UserRating As UserRatings
    Friend WithEvents panelSearchInfo_picAlbum As System.Windows.Forms.PictureBox
    Friend WithEvents panelSearchInfo_General As System.Windows.Forms.LinkLabel
    Friend WithEvents panelSearchInfo_Genre As System.Windows.Forms.LinkLabel
    Friend WithEvents panelSearchInfo_Year As System.Windows.Forms.LinkLabel
    Friend WithEvents panelSearchInfo_Artist As System.Windows.Forms.LinkLabel
    Friend WithEvents panelSearchInfo_linkTitle As System.Windows.Forms.LinkLabel
    Friend WithEvents panelSearchInfo_linkAlbumName As System.Windows.Forms.LinkLabel
    Friend WithEvents LoadingCircle1 As MRG.Controls.UI.LoadingCircle
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsPLMediaLibrary As System.Windows.Forms.ToolStripButton
    Friend WithEvents picControlBox As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents panelSearchInfo As PanelWithCustomGradient
    Friend WithEvents panelInfoMessage As PanelWithCustomGradient
    Friend WithEvents panelTitleBackground As PanelWithCustomGradient
    Friend WithEvents lvPlayList As System.Windows.Forms.ListView
    Friend WithEvents picFormResize As System.Windows.Forms.PictureBox
    Friend WithEvents tsPlayerFunctions As PanelWithCustomGradient
    Friend WithEvents MediaPanel As frmMediaListView
    Friend WithEvents lblPlayer2ActivityStatus As System.Windows.Forms.Label
    Friend WithEvents lblPlayer1ActivityStatus As System.Windows.Forms.Label
    Friend WithEvents btnMixerStartPlay As System.Windows.Forms.PictureBox
    Friend WithEvents btnMixerSkip As System.Windows.Forms.PictureBox
    Friend WithEvents btnMixerStopPlay As System.Windows.Forms.PictureBox
    Friend WithEvents tbMixerFader As EConTech.Windows.MACUI.MACTrackBar

End Class
