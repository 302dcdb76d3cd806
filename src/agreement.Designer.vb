<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class agreement
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnAccept As System.Windows.Forms.Button
    Friend WithEvents btnReject As System.Windows.Forms.Button
    Friend WithEvents rtbAgree As System.Windows.Forms.RichTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(agreement))
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnAccept = New System.Windows.Forms.Button
        Me.btnReject = New System.Windows.Forms.Button
        Me.rtbAgree = New System.Windows.Forms.RichTextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(376, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "SyriDex license agreement"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnAccept
        '
        Me.btnAccept.Enabled = False
        Me.btnAccept.Location = New System.Drawing.Point(160, 40)
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.Size = New System.Drawing.Size(116, 23)
        Me.btnAccept.TabIndex = 2
        Me.btnAccept.Text = "Continue"
        '
        'btnReject
        '
        Me.btnReject.Location = New System.Drawing.Point(296, 40)
        Me.btnReject.Name = "btnReject"
        Me.btnReject.Size = New System.Drawing.Size(116, 23)
        Me.btnReject.TabIndex = 3
        Me.btnReject.Text = "Close"
        '
        'rtbAgree
        '
        Me.rtbAgree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbAgree.Location = New System.Drawing.Point(0, 0)
        Me.rtbAgree.Name = "rtbAgree"
        Me.rtbAgree.Size = New System.Drawing.Size(600, 435)
        Me.rtbAgree.TabIndex = 4
        Me.rtbAgree.Text = "ALVORIX INC. LICENSE AGREEMENT NOTICE TO USER:" & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "PLEASE READ THIS FIRST.  THIS IS A LICENSE AGREEMENT." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "ALVORIX INC IS WILLING TO LICENSE THE ACCOMPANYING SOFTWARE TO YOU ONLY UPON THE CONDITION THAT " & _
            "YOU ACCEPT ALL OF THE TERMS CONTAINED IN THIS LICENSE AGREEMENT AND ANY SUPPLEMENTARY OR UNIQUE LICENSE TERMS  INCLUDED HEREWITH (""AGREEMENT"")." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "YOUR USE OF THE SOFTWARE INDICATES YOUR ASSENT TO BE BOUND BY THE LICENSE TERMS SET FORTH BELOW." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "ALVORIX INC License Agreement for DemandTools" & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "ALVORIX INC, (""AlvoRix"") License Agreement for DemandTools and related explanatory materials (""Software""). " & _
            "The term ""Software"" shall also include any upgrades, modified versions or updates of the Software licensed to you by ALVORIX INC." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "ALVORIX INC grants to you a nonexclusive limited license to use and copy the Software, provided that you agree to the following:" & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "1. " & Global.Microsoft.VisualBasic.ChrW(9) & "USE OF THE SOFTWARE." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "You may install the Software in a single location on a single hard disk or other storage device; " & _
            "post and make available the Software on a network file server for the purpose of installation onto hard disks or other storage devices or use " & _
            "of the Software over such network; and make backup copies of the Software. " & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "2. " & Global.Microsoft.VisualBasic.ChrW(9) & "COPYRIGHT / PROPRIETARY RIGHTS." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "The Software is owned by ALVORIX INC  and its suppliers, and its structure, organization and code are " & _
            "the valuable trade secrets of ALVORIX INC and its suppliers. The Software is also protected by copyright law and international treaty provisions. " & _
            "You may use trademarks only to identify printed output produced by the Software, in accordance with accepted trademark practice, " & _
            "including identification of trademark owner's name. Such use of any trademark does not give you any rights of ownership in that trademark. " & _
            "Except as stated above, this Agreement does not grant you any intellectual property rights in the Software." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "3. " & Global.Microsoft.VisualBasic.ChrW(9) & "RESTRICTIONS." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "You agree not to rent, lease, modify, adapt, translate, reverse engineer, decompile, or disassemble the Software without obtaining the prior written consent of " & _
            "ALVORIX INC" & Global.Microsoft.VisualBasic.ChrW(10) & _
            "You understand and acknowledge that this Agreement provides for the copying and distribution of the Software in whole or in part and without limitation " & _
            "does not allow for partial distribution of any of the components (.dlls or other files) that make up the Software.  " & _
            "Creating derivatives of the Software is strictly prohibited.  Redistribution of: (i) the Software that is integrated with other technology as a component or " & _
            "standalone product and does not provide end user access to the complete ALVORIX INC DemandTools install process; (ii) incomplete, modified, reverse engineered, " & _
            "or otherwise altered copies of the Software, is not permitted and will result in termination of this Agreement. " & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "COPYING THE SOFTWARE EXCEPT AS PERMITTED BY THIS END USER LICENSE AGREEMENT IS COPYRIGHT INFRINGEMENT UNDER THE LAWS OF YOUR COUNTRY.  " & _
            "IF YOU COPY THE SOFTWARE IN VIOLATION OF THIS END USER LICENSE AGREEMENT THEN YOU ARE VIOLATING THE LAW.  " & _
            "YOU MAY BE LIABLE TO ALVORIX INC FOR DAMAGES AND YOU MAY BE SUBJECT TO CRIMINAL PENALTIES." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "4. " & Global.Microsoft.VisualBasic.ChrW(9) & "NO WARRANTY." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "The Software is provided to you ""AS IS,"" and you acknowledge that it may contain errors. " & _
            "ALVORIX INC disclaims any warranty or liability obligations to you of any kind." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "ALVORIX INC AND ITS SUPPLIERS DO NOT AND CANNOT WARRANT THE PERFORMANCE OR RESULTS YOU MAY OBTAIN BY USING THE SOFTWARE OR DOCUMENTATION. " & _
            "ALVORIX INC AND ITS SUPPLIERS MAKE NO WARRANTIES, EXPRESS OR IMPLIED, AS TO NONINFRINGEMENT OF THIRD PARTY RIGHTS, MERCHANTABILITY, OR FITNESS FOR ANY PARTICULAR PURPOSE. " & _
            "IN NO EVENT WILL ALVORIX INC OR ANY OTHER PERSON BE LIABLE TO YOU FOR ANY LOSS OR DAMAGE, HOWSOEVER CAUSE, AND WITHOU LIMITATION " & _
            "WILL NOT BE LIABLE FOR ANY CONSEQUENTIAL, INCIDENTAL OR SPECIAL DAMAGES, INCLUDING ANY LOST PROFITS OR LOST SAVINGS, " & _
            "EVEN IF A ALVORIX INC REPRESENTATIVE HAS BEEN ADVISED OF THE POSSIBILITY OF SUCH DAMAGES, OR FOR ANY CLAIM BY ANY THIRD PARTY." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "THERE IS A RISK THAT DATA CAN BE DAMAGED OR CORRUPTED AND THERE IS NO GUARANTEE THAT IT CAN BE REVERSED OR RECOVERED FROM.  " & _
            "ALL COSTS OF RESTORING THE DATA FROM THE PREVIOUS DAYS BACKUP WILL BE  THE RESPONSIBILITY OF THE CUSTOMER." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "Some states or jurisdictions do not allow the exclusion or limitation of incidental, consequential or special damages, " & _
            "or the exclusion of implied warranties or limitations on how long an implied warranty may last, so the above limitations may not apply to you." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "5. " & Global.Microsoft.VisualBasic.ChrW(9) & "LIMITATION OF LIABILITY." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "IN NO EVENT WILL ALVORIX INC BE LIABLE FOR ANY LOSS OR DAMAGES OF ANY KIND, INCLUDING LOSS OF DATA, LOST PROFITS, COST OF COVER OR OTHER " & _
            "SPECIAL, INCIDENTAL, CONSEQUENTIAL OR INDIRECT DAMAGES ARISING OUT OF THE USE OR INABILITY TO USE THE SOFTWARE OR DOCUMENTATION, " & _
            "HOWEVER CAUSED AND ON ANY THEORY OF LIABILITY. THIS LIMITATION WILL APPLY EVEN IF ALVORIX INC HAS BEEN ADVISED OF THE POSSIBILITY OF SUCH LOSS OR DAMAGE. " & _
            "YOU ACKNOWLEDGE THAT THE NO CHARGE LICENSE FEE REFLECTS THIS ALLOCATION OF RISK. " & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "6. " & Global.Microsoft.VisualBasic.ChrW(9) & "GOVERNING LAW AND GENERAL PROVISIONS." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "This Agreement will be governed by the laws of the province of Ontario and the federal laws of Canada applicable therein , " & _
            "excluding the application of its conflicts of law rules. " & _
            "This Agreement will not be governed by the United Nations Convention on Contracts for the International Sale of Goods, the application of which is expressly excluded. " & _
            "If any part of this Agreement is found void and unenforceable, it will not affect the validity of the balance of the Agreement, " & _
            "which shall remain valid and enforceable according to its terms. " & _
            "You agree that the Software will not be shipped, transferred or exported into any country or used in any manner prohibited by the " & _
            "United States Export Administration Act or any other applicable export control law, restriction or regulation. " & _
            "This Agreement shall automatically terminate upon failure by you to comply with its terms. " & _
            "This Agreement may only be modified in writing signed by an authorized officer of ALVORIX INC."
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.CheckBox1)
        Me.Panel1.Controls.Add(Me.btnAccept)
        Me.Panel1.Controls.Add(Me.btnReject)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 435)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(600, 72)
        Me.Panel1.TabIndex = 5
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(56, 8)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(344, 16)
        Me.CheckBox1.TabIndex = 4
        Me.CheckBox1.Text = "I have read and agree with the above license agreement"
        '
        'agreement
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(600, 507)
        Me.Controls.Add(Me.rtbAgree)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "agreement"
        Me.Text = "License Agreement"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
