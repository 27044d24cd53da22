Option Strict Off
Option Explicit On

Partial Friend Class PhotBmPlay
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	''' <summary>
	''' Declares the form's labels, panel and picture boxes as WithEvents fields, so the class's
	''' handlers can bind to them with Handles.
	''' </summary>
	Public WithEvents Label19a As System.Windows.Forms.Label
	Public WithEvents Label19b As System.Windows.Forms.Label
	''' <summary>
	''' A Label used as a progress bar; long loops set its Width to ShapWdth times the fraction of
	''' rows done.
	''' </summary>
	Public WithEvents Shape1 As System.Windows.Forms.Label
	Public WithEvents LabMaint As System.Windows.Forms.Label
	Public WithEvents Line11 As System.Windows.Forms.Label
	Public WithEvents Line3 As System.Windows.Forms.Label
	Public WithEvents Label17_0 As System.Windows.Forms.Label
	Public WithEvents Label17_1 As System.Windows.Forms.Label
	Public WithEvents Label17_2 As System.Windows.Forms.Label
	''' <summary>
	''' Status and error text goes here; several handlers append with &amp;=, so messages build up
	''' until one assigns it.
	''' </summary>
	Public WithEvents LabMssg As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label11a As System.Windows.Forms.Label
	Public WithEvents Label11b As System.Windows.Forms.Label
	Public WithEvents Label11c As System.Windows.Forms.Label
	Public WithEvents Label9 As System.Windows.Forms.Label
	Public WithEvents Label14 As System.Windows.Forms.Label
	Public WithEvents Label15 As System.Windows.Forms.Label
	Public WithEvents Label16 As System.Windows.Forms.Label
	Public WithEvents Label23 As System.Windows.Forms.Label
	Public WithEvents Label24 As System.Windows.Forms.Label
	''' <summary>
	''' Raised again after either picture is brought forward, so it stays above both images.
	''' </summary>
	Public WithEvents PictCom1 As System.Windows.Forms.Panel
	''' <summary>
	''' Stretched to BmpWdt2 / HyojBnbo; the arrow buttons move it in 100-pixel steps.
	''' </summary>
	Public WithEvents Pict2 As System.Windows.Forms.PictureBox
	Public WithEvents Pict1 As System.Windows.Forms.PictureBox
#End Region 
End Class
