Imports System.Resources

Partial Public Class DC_Main
	Inherits System.Windows.Forms.Form
	
	Friend WithEvents PresetSize01 As System.Windows.Forms.ToolStripMenuItem
	
	Friend WithEvents AutoMarkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	
	Friend WithEvents ResultsPan As System.Windows.Forms.Panel
	
	Friend WithEvents ResultsTab As System.Windows.Forms.TabControl
	
	Friend WithEvents TabPage_InfoTbl_Vid As System.Windows.Forms.TabPage
	
	Friend WithEvents TabPage_MarkView As System.Windows.Forms.TabPage
	
	Friend WithEvents TabPage_VidSearchOptions As System.Windows.Forms.TabPage
	
	Friend WithEvents Play_PicBx As System.Windows.Forms.PictureBox
	
	Friend WithEvents CenterPlay_Vid_PicBx As System.Windows.Forms.PictureBox
	
	Friend WithEvents Play_InfoTbl_Pic As System.Windows.Forms.PictureBox
	
	Friend WithEvents CenterPan As System.Windows.Forms.Panel
	
	Friend WithEvents ImgFrameLft_Pan As System.Windows.Forms.Panel
	
	Friend WithEvents ImgFrameLft_Lbl As System.Windows.Forms.Label
	
	Friend WithEvents ImgFrameLft_PicBx As System.Windows.Forms.PictureBox
	
	Friend WithEvents ImgFrameLftDesc_Lbl As System.Windows.Forms.Label
	
	Friend WithEvents ImgFrameRht_Pan As System.Windows.Forms.Panel
	
	Friend WithEvents ImgFrameRht_Lbl As System.Windows.Forms.Label
	
	Friend WithEvents ImgFrameRht_PicBx As System.Windows.Forms.PictureBox
	
	Friend WithEvents ImgFrameRhtDesc_Lbl As System.Windows.Forms.Label
	
	Friend WithEvents ImgFrame_Pan As System.Windows.Forms.Panel
	
	Friend WithEvents RotateClockWise_Pan As System.Windows.Forms.Panel
	
	Friend WithEvents RotateClockWise_Lbl As System.Windows.Forms.Label
	
	Friend WithEvents RotateClockWise_PicBx As System.Windows.Forms.PictureBox
	
	Friend WithEvents RotateClockWiseDesc_Lbl As System.Windows.Forms.Label
	
	Friend WithEvents ViewMarks_VidPan As System.Windows.Forms.Panel
	
	Friend WithEvents ViewMarks_VidLbl As System.Windows.Forms.Label
	
	Friend WithEvents PrimaryOptions_RB As System.Windows.Forms.RadioButton
	
	Friend WithEvents SecondaryOptions_RB As System.Windows.Forms.RadioButton
	
	Friend WithEvents OptionsInfo_Lbl As System.Windows.Forms.Label
	
    Public WithEvents SameName_Im As System.Windows.Forms.CheckBox

    Public WithEvents SameModDtIm As System.Windows.Forms.CheckBox

    Public WithEvents SameCrDateIm As System.Windows.Forms.CheckBox

    Public WithEvents SameName_Aud As System.Windows.Forms.CheckBox

    Public WithEvents SameModDateAud As System.Windows.Forms.CheckBox

    Public WithEvents SameCrDateAud As System.Windows.Forms.CheckBox
	
	Friend WithEvents ImFilePath_InfoTbl_Lbl As System.Windows.Forms.Label
	
	Friend WithEvents ImFileSize_InfoTbl_Lbl As System.Windows.Forms.Label
	
	Friend WithEvents SizePercLess_ImRB As System.Windows.Forms.RadioButton
	
	Friend WithEvents SizePercLess_AudRB As System.Windows.Forms.RadioButton
	
	Friend WithEvents SizePercLess_ImNud As System.Windows.Forms.NumericUpDown
	
	Friend WithEvents SizePercLess_Lbl As System.Windows.Forms.Label
	
	Friend WithEvents TabControl_Audio As System.Windows.Forms.TabControl
	
	Friend WithEvents TabPage_AudSearchOptions As System.Windows.Forms.TabPage
	
	Friend WithEvents CopySizePerc_AudLbl As System.Windows.Forms.Label
	
	Friend WithEvents CopySizePerc_ImLbl As System.Windows.Forms.Label
	
	Friend WithEvents CopySizePerc_AudNud As System.Windows.Forms.NumericUpDown
	
	Public WithEvents ImageFlippedChk As System.Windows.Forms.CheckBox

    Public WithEvents SameAspectChk As System.Windows.Forms.CheckBox

    Public WithEvents ImageRotatedChk As System.Windows.Forms.CheckBox
	
	Friend WithEvents Position_InfoTbl_Lbl As System.Windows.Forms.Label
	
	Friend WithEvents Time_InfoTbl_Lbl As System.Windows.Forms.Label
	
	Friend WithEvents ZoomLevel_ImgLbl As System.Windows.Forms.Label
	
	Friend WithEvents PlayIconPos_InfoTbl_NUD As System.Windows.Forms.NumericUpDown
	
    Friend WithEvents PlayIconTime_InfoTbl_NUD As System.Windows.Forms.NumericUpDown
	
	Friend WithEvents RotateAntiClockWise_Pan As System.Windows.Forms.Panel
	
	Friend WithEvents RotateAntiClockWise_Lbl As System.Windows.Forms.Label
	
	Friend WithEvents RotateAntiClockWise_PicBx As System.Windows.Forms.PictureBox
	
	Friend WithEvents RotateAntiClockWiseDesc_Lbl As System.Windows.Forms.Label
	
	Friend WithEvents Rotate_Pan As System.Windows.Forms.Panel
	
	Friend WithEvents TabControl_Img As System.Windows.Forms.TabControl
	
	Friend WithEvents TabPage_SearchOptions As System.Windows.Forms.TabPage
	
	Friend WithEvents PlayIcon_InfoTbl_Pic As System.Windows.Forms.PictureBox
	
	Friend WithEvents Play_InfoTbl_Art_PicBx As System.Windows.Forms.PictureBox
	
	Friend WithEvents ImgName_InfoTbl_PicBx As System.Windows.Forms.PictureBox
	
	Friend WithEvents ZoomHor_ImgRB As System.Windows.Forms.RadioButton
End Class
