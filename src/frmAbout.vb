''' <summary>
''' An About dialog that, when it loads, appends a fixed license and disclaimer text to the
''' txtDisclaimer box and sets lblVersion to a literal version string. The constructor must run
''' InitializeComponent first, because LoadAbout writes to those two controls and Load only fires
''' after construction. The Closing handler does nothing, so the form always closes normally.
''' </summary>
Public Class frmAbout

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Load fires once for each form instance before it is first shown, so each new instance builds
    ''' the text again from scratch.
    ''' </summary>
    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadAbout()
    End Sub

    Private Sub LoadAbout()
        txtDisclaimer.Text += "QuavoVex BytesCommander is copyright © 2005-2006.  All rights reserved." & vbCrLf & vbCrLf
        txtDisclaimer.Text += "IMPORTANT - READ CAREFULLY" & vbCrLf & vbCrLf
        txtDisclaimer.Text += "This license statement and limited warranty constitutes a legal agreement ('License Agreement) between you ('Licensee', either as an individual or a single entity) and QuavoVex  ('Licensor'),  for the software product QuavoVex BytesCommander('Software') of which QuavoVex  is the copyright holder." & vbCrLf
        txtDisclaimer.Text += "BY INSTALLING, COPYING, OR OTHERWISE USING THE SOFTWARE, YOU AGREE TO BE BOUND BY ALL OF THE TERMS AND CONDITIONS OF THE LICENSE AGREEMENT." & vbCrLf
        txtDisclaimer.Text += "Upon your acceptance of the terms and conditions of the License Agreement, QuavoVex BytesCommander grants you the right to use the Software in the manner provided below." & vbCrLf
        txtDisclaimer.Text += "If you do not accept the terms and conditions of the License Agreement, you are to promptly delete each and any copy of the Software from your computer(s)." & vbCrLf
        txtDisclaimer.Text += "The Software is provided 'as is'. In no event shall the Licensor or any of his affiliates be liable for any consequential, special, incidental or indirect damages of any kind arising out of the delivery, performance or use of this Software, to the maximum extent permitted by applicable law.  While the Software has been developed with great care, it is not possible to warrant that the Software is error free.  The Software is not designed or intended to be used in any activity that may cause personal injury, death or any other severe damage or loss." & vbCrLf
        txtDisclaimer.Text += "You must not attempt to reverse compile, modify, translate or disassemble the Software in whole or in part.  You must not run the Software under a debugger or similar tool allowing you to inspect the inner workings of the Software." & vbCrLf
        txtDisclaimer.Text += "The Software remains the exclusive property of the Licensor.  Any Licensee who fully complies with the terms in this license agreement may use it according to the terms of this license agreement.  You must not give copies of the Software or your license key to other persons or entities.  You must not transfer the Software or your license key to another person or entity.  You must also take reasonable steps to prevent any third party from copying the software from one of your machines without your permission." & vbCrLf
        txtDisclaimer.Text += "The Licensor reserves the right to revoke your license if you violate any or all of the terms of this license agreement, without prior notice." & vbCrLf
        ' The version is a fixed literal and does not come from the assembly, so it must be
        ' changed here by hand.
        lblVersion.Text = "Version 1.0"
    End Sub

    ''' <summary>
    ''' Because e.Cancel is never set, closing is never blocked.
    ''' </summary>
    Private Sub frmAbout_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    End Sub
End Class
