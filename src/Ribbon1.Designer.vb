Partial Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New(Globals.Factory.GetRibbonFactory())

        'This call is required by the Component Designer.
        InitializeComponent()

        AddHandler Button4.Click, AddressOf Button4_Click
        AddHandler Button5.Click, AddressOf Button5_Click
        AddHandler Button6.Click, AddressOf Button6_Click
        AddHandler Button7.Click, AddressOf Button7_Click
        AddHandler Button15.Click, AddressOf Button15_Click
    End Sub

    'Component overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Tab1 = Me.Factory.CreateRibbonTab
        Me.Group1 = Me.Factory.CreateRibbonGroup
        Me.Button1 = Me.Factory.CreateRibbonButton
        Me.Button2 = Me.Factory.CreateRibbonButton
        Me.Button3 = Me.Factory.CreateRibbonButton
        Me.Group2 = Me.Factory.CreateRibbonGroup
        Me.Button4 = Me.Factory.CreateRibbonButton
        Me.Button5 = Me.Factory.CreateRibbonButton
        Me.Button7 = Me.Factory.CreateRibbonButton
        Me.Button6 = Me.Factory.CreateRibbonButton
        Me.Group4 = Me.Factory.CreateRibbonGroup
        Me.Button8 = Me.Factory.CreateRibbonButton
        Me.Button9 = Me.Factory.CreateRibbonButton
        Me.Button10 = Me.Factory.CreateRibbonButton
        Me.Button11 = Me.Factory.CreateRibbonButton
        Me.Group3 = Me.Factory.CreateRibbonGroup
        Me.Button12 = Me.Factory.CreateRibbonButton
        Me.Button13 = Me.Factory.CreateRibbonButton
        Me.Button14 = Me.Factory.CreateRibbonButton
        Me.Button15 = Me.Factory.CreateRibbonButton
        Me.Tab1.SuspendLayout()
        Me.Group1.SuspendLayout()
        Me.Group2.SuspendLayout()
        Me.Group4.SuspendLayout()
        Me.Group3.SuspendLayout()
        '
        'Tab1
        '
        Me.Tab1.ControlId.ControlIdType = Microsoft.Office.Tools.Ribbon.RibbonControlIdType.Office
        Me.Tab1.Groups.Add(Me.Group1)
        Me.Tab1.Groups.Add(Me.Group2)
        Me.Tab1.Groups.Add(Me.Group4)
        Me.Tab1.Groups.Add(Me.Group3)
        Me.Tab1.Label = "公文助手"
        Me.Tab1.Name = "Tab1"
        '
        'Group1
        '
        Me.Group1.Items.Add(Me.Button1)
        Me.Group1.Items.Add(Me.Button2)
        Me.Group1.Items.Add(Me.Button3)
        Me.Group1.Name = "Group1"
        '
        'Button1
        '
        Me.Button1.Label = "公文制作"
        Me.Button1.Name = "Button1"
        '
        'Button2
        '
        Me.Button2.Label = "二维条码"
        Me.Button2.Name = "Button2"
        '
        'Button3
        '
        Me.Button3.Label = "编号打印"
        Me.Button3.Name = "Button3"
        '
        'Group2
        '
        Me.Group2.Items.Add(Me.Button4)
        Me.Group2.Items.Add(Me.Button5)
        Me.Group2.Items.Add(Me.Button7)
        Me.Group2.Items.Add(Me.Button6)
        Me.Group2.Name = "Group2"
        '
        'Button4
        '
        Me.Button4.Label = "隐藏/显示红色版头"
        Me.Button4.Name = "Button4"
        '
        'Button5
        '
        Me.Button5.Label = "隐藏/显示当前页码"
        Me.Button5.Name = "Button5"
        '
        'Button7
        '
        Me.Button7.Label = "添加/删除定位线"
        Me.Button7.Name = "Button7"
        '
        'Button6
        '
        Me.Button6.Label = "插入横排页面"
        Me.Button6.Name = "Button6"
        '
        'Group4
        '
        Me.Group4.Items.Add(Me.Button8)
        Me.Group4.Items.Add(Me.Button9)
        Me.Group4.Items.Add(Me.Button10)
        Me.Group4.Items.Add(Me.Button11)
        Me.Group4.Name = "Group4"
        '
        'Button8
        '
        Me.Button8.Label = "设大标题"
        Me.Button8.Name = "Button8"
        '
        'Button9
        '
        Me.Button9.Label = "一级标题"
        Me.Button9.Name = "Button9"
        '
        'Button10
        '
        Me.Button10.Label = "二级标题"
        Me.Button10.Name = "Button10"
        '
        'Button11
        '
        Me.Button11.Label = "正文字体"
        Me.Button11.Name = "Button11"
        '
        'Group3
        '
        Me.Group3.Items.Add(Me.Button12)
        Me.Group3.Items.Add(Me.Button13)
        Me.Group3.Items.Add(Me.Button14)
        Me.Group3.Items.Add(Me.Button15)
        Me.Group3.Name = "Group3"
        '
        'Button12
        '
        Me.Button12.Label = "设为一行"
        Me.Button12.Name = "Button12"
        '
        'Button13
        '
        Me.Button13.Label = "增大行距"
        Me.Button13.Name = "Button13"
        '
        'Button14
        '
        Me.Button14.Label = "减小行距"
        Me.Button14.Name = "Button14"
        '
        'Button15
        '
        Me.Button15.Label = "删除页眉横线"
        Me.Button15.Name = "Button15"
        '
        'Ribbon1
        '
        Me.Name = "Ribbon1"
        Me.RibbonType = "Microsoft.Word.Document"
        Me.Tabs.Add(Me.Tab1)
        Me.Tab1.ResumeLayout(False)
        Me.Tab1.PerformLayout()
        Me.Group1.ResumeLayout(False)
        Me.Group1.PerformLayout()
        Me.Group2.ResumeLayout(False)
        Me.Group2.PerformLayout()
        Me.Group4.ResumeLayout(False)
        Me.Group4.PerformLayout()
        Me.Group3.ResumeLayout(False)
        Me.Group3.PerformLayout()

    End Sub

    Friend WithEvents Tab1 As Microsoft.Office.Tools.Ribbon.RibbonTab
    Friend WithEvents Group1 As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Button1 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button2 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button3 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Group2 As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Button4 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button5 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Group3 As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Button6 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button7 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Group4 As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Button8 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button9 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button10 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button11 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button12 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button13 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button14 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button15 As Microsoft.Office.Tools.Ribbon.RibbonButton
End Class
