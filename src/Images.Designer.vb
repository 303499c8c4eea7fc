<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Images
    Inherits System.Windows.Forms.UserControl

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Images))
        Me.imgsStatusZeileConnection = New System.Windows.Forms.ImageList(Me.components)
        Me.imgsMainMenuSmall = New System.Windows.Forms.ImageList(Me.components)
        Me.imgsMainMenuBig = New System.Windows.Forms.ImageList(Me.components)
        Me.imgsSEStatus = New System.Windows.Forms.ImageList(Me.components)
        Me.imgsFileTypes = New System.Windows.Forms.ImageList(Me.components)
        Me.imgsMainView = New System.Windows.Forms.ImageList(Me.components)
        Me.imgsTreeViewFolders = New System.Windows.Forms.ImageList(Me.components)
        Me.imgsFilterEditKontextMenu = New System.Windows.Forms.ImageList(Me.components)
        Me.imgsFilter = New System.Windows.Forms.ImageList(Me.components)
        Me.imgsDetails = New System.Windows.Forms.ImageList(Me.components)
        Me.imgsAppImages = New System.Windows.Forms.ImageList(Me.components)
        Me.imgsNamedSmallMenu = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'imgsStatusZeileConnection
        '
        Me.imgsStatusZeileConnection.ImageStream = CType(resources.GetObject("imgsStatusZeileConnection.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgsStatusZeileConnection.TransparentColor = System.Drawing.Color.Transparent
        Me.imgsStatusZeileConnection.Images.SetKeyName(0, "db connection active")
        Me.imgsStatusZeileConnection.Images.SetKeyName(1, "fs connection active")
        Me.imgsStatusZeileConnection.Images.SetKeyName(2, "db connection")
        Me.imgsStatusZeileConnection.Images.SetKeyName(3, "fs connection")
        '
        'imgsMainMenuSmall
        '
        Me.imgsMainMenuSmall.ImageStream = CType(resources.GetObject("imgsMainMenuSmall.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgsMainMenuSmall.TransparentColor = System.Drawing.Color.Transparent
        Me.imgsMainMenuSmall.Images.SetKeyName(0, "SolidEdgeNeu")
        Me.imgsMainMenuSmall.Images.SetKeyName(1, "bricks.ico")
        Me.imgsMainMenuSmall.Images.SetKeyName(2, "link zeichnung")
        Me.imgsMainMenuSmall.Images.SetKeyName(3, "Revision.ico")
        Me.imgsMainMenuSmall.Images.SetKeyName(4, "Project.ico")
        Me.imgsMainMenuSmall.Images.SetKeyName(5, "Server")
        Me.imgsMainMenuSmall.Images.SetKeyName(6, "Server Daten aktualisieren")
        Me.imgsMainMenuSmall.Images.SetKeyName(7, "page_copy.ico")
        Me.imgsMainMenuSmall.Images.SetKeyName(8, "08-move_to_folder.ico")
        Me.imgsMainMenuSmall.Images.SetKeyName(9, "9")
        Me.imgsMainMenuSmall.Images.SetKeyName(10, "kopie")
        Me.imgsMainMenuSmall.Images.SetKeyName(11, "search")
        Me.imgsMainMenuSmall.Images.SetKeyName(12, "unchecked.ico")
        Me.imgsMainMenuSmall.Images.SetKeyName(13, "checked.ico")
        Me.imgsMainMenuSmall.Images.SetKeyName(14, "options")
        Me.imgsMainMenuSmall.Images.SetKeyName(15, "public_filter.ico")
        Me.imgsMainMenuSmall.Images.SetKeyName(16, "favorites.ico")
        Me.imgsMainMenuSmall.Images.SetKeyName(17, "dft")
        Me.imgsMainMenuSmall.Images.SetKeyName(18, "plot")
        Me.imgsMainMenuSmall.Images.SetKeyName(19, "help.ico")
        Me.imgsMainMenuSmall.Images.SetKeyName(20, "information.ico")
        Me.imgsMainMenuSmall.Images.SetKeyName(21, "cancel.ico")
        Me.imgsMainMenuSmall.Images.SetKeyName(22, "exit16.png")
        Me.imgsMainMenuSmall.Images.SetKeyName(23, "checked")
        Me.imgsMainMenuSmall.Images.SetKeyName(24, "ok-2")
        Me.imgsMainMenuSmall.Images.SetKeyName(25, "grid")
        Me.imgsMainMenuSmall.Images.SetKeyName(26, "filter.ico")
        Me.imgsMainMenuSmall.Images.SetKeyName(27, "explorer")
        Me.imgsMainMenuSmall.Images.SetKeyName(28, "undo")
        Me.imgsMainMenuSmall.Images.SetKeyName(29, "delete.ico")
        Me.imgsMainMenuSmall.Images.SetKeyName(30, "document_rename.ico")
        Me.imgsMainMenuSmall.Images.SetKeyName(31, "brick_edit.ico")
        Me.imgsMainMenuSmall.Images.SetKeyName(32, "database_edit.ico")
        Me.imgsMainMenuSmall.Images.SetKeyName(33, "database_save.ico")
        Me.imgsMainMenuSmall.Images.SetKeyName(34, "pencil_ruler.ico")
        Me.imgsMainMenuSmall.Images.SetKeyName(35, "brick.ico")
        Me.imgsMainMenuSmall.Images.SetKeyName(36, "sheetmetal")
        Me.imgsMainMenuSmall.Images.SetKeyName(37, "weldment")
        Me.imgsMainMenuSmall.Images.SetKeyName(38, "document")
        Me.imgsMainMenuSmall.Images.SetKeyName(39, "solidedge")
        Me.imgsMainMenuSmall.Images.SetKeyName(40, "revisionmanger")
        Me.imgsMainMenuSmall.Images.SetKeyName(41, "PlacePart")
        Me.imgsMainMenuSmall.Images.SetKeyName(42, "ViewAndMarkup")
        Me.imgsMainMenuSmall.Images.SetKeyName(43, "SEViewer")
        Me.imgsMainMenuSmall.Images.SetKeyName(44, "inArbeit")
        Me.imgsMainMenuSmall.Images.SetKeyName(45, "Pruefen.png")
        Me.imgsMainMenuSmall.Images.SetKeyName(46, "Kategorien")
        Me.imgsMainMenuSmall.Images.SetKeyName(47, "filter")
        Me.imgsMainMenuSmall.Images.SetKeyName(48, "freigabe")
        Me.imgsMainMenuSmall.Images.SetKeyName(49, "add_on.ico")
        Me.imgsMainMenuSmall.Images.SetKeyName(50, "part")
        Me.imgsMainMenuSmall.Images.SetKeyName(51, "assembly")
        Me.imgsMainMenuSmall.Images.SetKeyName(52, "draft")
        Me.imgsMainMenuSmall.Images.SetKeyName(53, "Stueckliste")
        Me.imgsMainMenuSmall.Images.SetKeyName(54, "solidedge")
        Me.imgsMainMenuSmall.Images.SetKeyName(55, "bricks.ico")
        Me.imgsMainMenuSmall.Images.SetKeyName(56, "19-help")
        Me.imgsMainMenuSmall.Images.SetKeyName(57, "20-info")
        '
        'imgsMainMenuBig
        '
        Me.imgsMainMenuBig.ImageStream = CType(resources.GetObject("imgsMainMenuBig.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgsMainMenuBig.TransparentColor = System.Drawing.Color.Transparent
        Me.imgsMainMenuBig.Images.SetKeyName(0, "00-OpenSolidEdge.png")
        Me.imgsMainMenuBig.Images.SetKeyName(1, "bricks.ico")
        Me.imgsMainMenuBig.Images.SetKeyName(2, "pencil_ruler.ico")
        Me.imgsMainMenuBig.Images.SetKeyName(3, "03-Revision.ico")
        Me.imgsMainMenuBig.Images.SetKeyName(4, "04-Project.ico")
        Me.imgsMainMenuBig.Images.SetKeyName(5, "05-Server.png")
        Me.imgsMainMenuBig.Images.SetKeyName(6, "06-Reload.png")
        Me.imgsMainMenuBig.Images.SetKeyName(7, "07-page_copy.ico")
        Me.imgsMainMenuBig.Images.SetKeyName(8, "08-move_to_folder.ico")
        Me.imgsMainMenuBig.Images.SetKeyName(9, "09-Copy.png")
        Me.imgsMainMenuBig.Images.SetKeyName(10, "10-Paste.png")
        Me.imgsMainMenuBig.Images.SetKeyName(11, "11-Search.png")
        Me.imgsMainMenuBig.Images.SetKeyName(12, "12-unchecked.ico")
        Me.imgsMainMenuBig.Images.SetKeyName(13, "13-checked.ico")
        Me.imgsMainMenuBig.Images.SetKeyName(14, "14-Options.png")
        Me.imgsMainMenuBig.Images.SetKeyName(15, "15-Filter.ico")
        Me.imgsMainMenuBig.Images.SetKeyName(16, "16-favorites.ico")
        Me.imgsMainMenuBig.Images.SetKeyName(17, "17-Delete.png")
        Me.imgsMainMenuBig.Images.SetKeyName(18, "18-Print.png")
        Me.imgsMainMenuBig.Images.SetKeyName(19, "help.ico")
        Me.imgsMainMenuBig.Images.SetKeyName(20, "information.ico")
        Me.imgsMainMenuBig.Images.SetKeyName(21, "21-cancel.ico")
        Me.imgsMainMenuBig.Images.SetKeyName(22, "22-Exit.png")
        Me.imgsMainMenuBig.Images.SetKeyName(23, "23-Checked.png")
        Me.imgsMainMenuBig.Images.SetKeyName(24, "24-Freigeben.png")
        Me.imgsMainMenuBig.Images.SetKeyName(25, "25-OpenDocuments.png")
        Me.imgsMainMenuBig.Images.SetKeyName(26, "public_filter.ico")
        Me.imgsMainMenuBig.Images.SetKeyName(27, "27-explorer")
        Me.imgsMainMenuBig.Images.SetKeyName(28, "28-delete.ico")
        Me.imgsMainMenuBig.Images.SetKeyName(29, "29-Exit.png")
        Me.imgsMainMenuBig.Images.SetKeyName(30, "30-document_rename.ico")
        Me.imgsMainMenuBig.Images.SetKeyName(31, "brick_edit.ico")
        Me.imgsMainMenuBig.Images.SetKeyName(32, "database_edit.ico")
        Me.imgsMainMenuBig.Images.SetKeyName(33, "database_save.ico")
        Me.imgsMainMenuBig.Images.SetKeyName(34, "03-empty.png")
        Me.imgsMainMenuBig.Images.SetKeyName(35, "03-empty.png")
        Me.imgsMainMenuBig.Images.SetKeyName(36, "03-empty.png")
        Me.imgsMainMenuBig.Images.SetKeyName(37, "03-empty.png")
        Me.imgsMainMenuBig.Images.SetKeyName(38, "03-empty.png")
        Me.imgsMainMenuBig.Images.SetKeyName(39, "03-empty.png")
        Me.imgsMainMenuBig.Images.SetKeyName(40, "40-Revisionmanger")
        Me.imgsMainMenuBig.Images.SetKeyName(41, "41-PlacePart")
        Me.imgsMainMenuBig.Images.SetKeyName(42, "42-ViewAndMarkup")
        Me.imgsMainMenuBig.Images.SetKeyName(43, "43-SEViewer")
        Me.imgsMainMenuBig.Images.SetKeyName(44, "44-inArbeit")
        Me.imgsMainMenuBig.Images.SetKeyName(45, "45-Pruefen.png")
        Me.imgsMainMenuBig.Images.SetKeyName(46, "26-Filter.png")
        Me.imgsMainMenuBig.Images.SetKeyName(47, "01-add_on.ico")
        Me.imgsMainMenuBig.Images.SetKeyName(48, "02-Draft.png")
        Me.imgsMainMenuBig.Images.SetKeyName(49, "19-Help.png")
        Me.imgsMainMenuBig.Images.SetKeyName(50, "20-Info.png")
        '
        'imgsSEStatus
        '
        Me.imgsSEStatus.ImageStream = CType(resources.GetObject("imgsSEStatus.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgsSEStatus.TransparentColor = System.Drawing.Color.Transparent
        Me.imgsSEStatus.Images.SetKeyName(0, "0")
        Me.imgsSEStatus.Images.SetKeyName(1, "1")
        Me.imgsSEStatus.Images.SetKeyName(2, "2")
        Me.imgsSEStatus.Images.SetKeyName(3, "3")
        Me.imgsSEStatus.Images.SetKeyName(4, "4")
        Me.imgsSEStatus.Images.SetKeyName(5, "5")
        Me.imgsSEStatus.Images.SetKeyName(6, "6")
        Me.imgsSEStatus.Images.SetKeyName(7, "7")
        '
        'imgsFileTypes
        '
        Me.imgsFileTypes.ImageStream = CType(resources.GetObject("imgsFileTypes.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgsFileTypes.TransparentColor = System.Drawing.Color.Transparent
        Me.imgsFileTypes.Images.SetKeyName(0, "Eigenschaften")
        Me.imgsFileTypes.Images.SetKeyName(1, "")
        Me.imgsFileTypes.Images.SetKeyName(2, "Kategorien")
        Me.imgsFileTypes.Images.SetKeyName(3, ".par")
        Me.imgsFileTypes.Images.SetKeyName(4, ".asm")
        Me.imgsFileTypes.Images.SetKeyName(5, ".dft")
        Me.imgsFileTypes.Images.SetKeyName(6, ".xls")
        Me.imgsFileTypes.Images.SetKeyName(7, "6")
        Me.imgsFileTypes.Images.SetKeyName(8, "Revisionen")
        Me.imgsFileTypes.Images.SetKeyName(9, "folder open")
        Me.imgsFileTypes.Images.SetKeyName(10, "folder")
        Me.imgsFileTypes.Images.SetKeyName(11, "10")
        Me.imgsFileTypes.Images.SetKeyName(12, ".igs")
        Me.imgsFileTypes.Images.SetKeyName(13, "12")
        Me.imgsFileTypes.Images.SetKeyName(14, ".txt")
        Me.imgsFileTypes.Images.SetKeyName(15, ".doc")
        Me.imgsFileTypes.Images.SetKeyName(16, ".ppt")
        Me.imgsFileTypes.Images.SetKeyName(17, ".tif")
        Me.imgsFileTypes.Images.SetKeyName(18, ".pdf")
        Me.imgsFileTypes.Images.SetKeyName(19, ".jpg")
        Me.imgsFileTypes.Images.SetKeyName(20, ".bmp")
        Me.imgsFileTypes.Images.SetKeyName(21, "step,x_t,x_b,sat,vda,wrl,stl,prt,cgr,zgl,hcg,hsf")
        Me.imgsFileTypes.Images.SetKeyName(22, ".psm")
        Me.imgsFileTypes.Images.SetKeyName(23, ".pwd")
        Me.imgsFileTypes.Images.SetKeyName(24, "brick.ico")
        Me.imgsFileTypes.Images.SetKeyName(25, "pencil_ruler.ico")
        Me.imgsFileTypes.Images.SetKeyName(26, "bricks.ico")
        Me.imgsFileTypes.Images.SetKeyName(27, ".dgn")
        Me.imgsFileTypes.Images.SetKeyName(28, ".dxf")
        Me.imgsFileTypes.Images.SetKeyName(29, ".dwg")
        Me.imgsFileTypes.Images.SetKeyName(30, ".stp")
        Me.imgsFileTypes.Images.SetKeyName(31, ".x_t")
        Me.imgsFileTypes.Images.SetKeyName(32, ".x_b")
        Me.imgsFileTypes.Images.SetKeyName(33, ".sat")
        Me.imgsFileTypes.Images.SetKeyName(34, ".vda")
        Me.imgsFileTypes.Images.SetKeyName(35, ".wrl")
        Me.imgsFileTypes.Images.SetKeyName(36, ".stl")
        Me.imgsFileTypes.Images.SetKeyName(37, ".prt")
        Me.imgsFileTypes.Images.SetKeyName(38, ".cgr")
        Me.imgsFileTypes.Images.SetKeyName(39, ".zgl")
        Me.imgsFileTypes.Images.SetKeyName(40, ".hcg")
        Me.imgsFileTypes.Images.SetKeyName(41, ".hsf")
        Me.imgsFileTypes.Images.SetKeyName(42, ".step")
        Me.imgsFileTypes.Images.SetKeyName(43, "Part")
        Me.imgsFileTypes.Images.SetKeyName(44, "Assembly")
        Me.imgsFileTypes.Images.SetKeyName(45, "Draft")
        Me.imgsFileTypes.Images.SetKeyName(46, "name.par")
        Me.imgsFileTypes.Images.SetKeyName(47, "name.asm")
        Me.imgsFileTypes.Images.SetKeyName(48, "name.dft")
        Me.imgsFileTypes.Images.SetKeyName(49, "name.xls")
        '
        'imgsMainView
        '
        Me.imgsMainView.ImageStream = CType(resources.GetObject("imgsMainView.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgsMainView.TransparentColor = System.Drawing.Color.Transparent
        Me.imgsMainView.Images.SetKeyName(0, "brick.ico")
        Me.imgsMainView.Images.SetKeyName(1, "bricks.ico")
        Me.imgsMainView.Images.SetKeyName(2, "pencil_ruler.ico")
        Me.imgsMainView.Images.SetKeyName(3, "3")
        Me.imgsMainView.Images.SetKeyName(4, "4")
        Me.imgsMainView.Images.SetKeyName(5, "5")
        Me.imgsMainView.Images.SetKeyName(6, "solidedge")
        Me.imgsMainView.Images.SetKeyName(7, "7")
        Me.imgsMainView.Images.SetKeyName(8, "8")
        Me.imgsMainView.Images.SetKeyName(9, "9")
        Me.imgsMainView.Images.SetKeyName(10, "10")
        Me.imgsMainView.Images.SetKeyName(11, "11")
        Me.imgsMainView.Images.SetKeyName(12, "12")
        Me.imgsMainView.Images.SetKeyName(13, "13")
        Me.imgsMainView.Images.SetKeyName(14, "14")
        Me.imgsMainView.Images.SetKeyName(15, "15")
        Me.imgsMainView.Images.SetKeyName(16, "16")
        Me.imgsMainView.Images.SetKeyName(17, "par")
        Me.imgsMainView.Images.SetKeyName(18, "asm")
        Me.imgsMainView.Images.SetKeyName(19, "dft")
        '
        'imgsTreeViewFolders
        '
        Me.imgsTreeViewFolders.ImageStream = CType(resources.GetObject("imgsTreeViewFolders.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgsTreeViewFolders.TransparentColor = System.Drawing.Color.Transparent
        Me.imgsTreeViewFolders.Images.SetKeyName(0, "0")
        Me.imgsTreeViewFolders.Images.SetKeyName(1, "1")
        '
        'imgsFilterEditKontextMenu
        '
        Me.imgsFilterEditKontextMenu.ImageStream = CType(resources.GetObject("imgsFilterEditKontextMenu.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgsFilterEditKontextMenu.TransparentColor = System.Drawing.Color.Transparent
        Me.imgsFilterEditKontextMenu.Images.SetKeyName(0, "Ausdruck mit Unterausdrücken entfernen")
        Me.imgsFilterEditKontextMenu.Images.SetKeyName(1, "Ausdruck entfernen")
        Me.imgsFilterEditKontextMenu.Images.SetKeyName(2, "Und-Verknüpfung erstellen")
        Me.imgsFilterEditKontextMenu.Images.SetKeyName(3, "Oder-Verknüpfung erstellen")
        '
        'imgsFilter
        '
        Me.imgsFilter.ImageStream = CType(resources.GetObject("imgsFilter.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgsFilter.TransparentColor = System.Drawing.Color.Transparent
        Me.imgsFilter.Images.SetKeyName(0, "0")
        Me.imgsFilter.Images.SetKeyName(1, "1")
        Me.imgsFilter.Images.SetKeyName(2, "2")
        Me.imgsFilter.Images.SetKeyName(3, "3")
        Me.imgsFilter.Images.SetKeyName(4, "4")
        Me.imgsFilter.Images.SetKeyName(5, "5")
        '
        'imgsDetails
        '
        Me.imgsDetails.ImageStream = CType(resources.GetObject("imgsDetails.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgsDetails.TransparentColor = System.Drawing.Color.Transparent
        Me.imgsDetails.Images.SetKeyName(0, "Preview.png")
        Me.imgsDetails.Images.SetKeyName(1, "Key.png")
        Me.imgsDetails.Images.SetKeyName(2, "FileInfo.png")
        Me.imgsDetails.Images.SetKeyName(3, "TreeView.png")
        '
        'imgsAppImages
        '
        Me.imgsAppImages.ImageStream = CType(resources.GetObject("imgsAppImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgsAppImages.TransparentColor = System.Drawing.Color.Transparent
        Me.imgsAppImages.Images.SetKeyName(0, "FFViewer.ico")
        Me.imgsAppImages.Images.SetKeyName(1, "FFPrep.ico")
        '
        'imgsNamedSmallMenu
        '
        Me.imgsNamedSmallMenu.ImageStream = CType(resources.GetObject("imgsNamedSmallMenu.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgsNamedSmallMenu.TransparentColor = System.Drawing.Color.Transparent
        Me.imgsNamedSmallMenu.Images.SetKeyName(0, "explorer")
        Me.imgsNamedSmallMenu.Images.SetKeyName(1, "grid")
        Me.imgsNamedSmallMenu.Images.SetKeyName(2, "Kategorien")
        Me.imgsNamedSmallMenu.Images.SetKeyName(3, "untersuchen")
        Me.imgsNamedSmallMenu.Images.SetKeyName(4, "filter")
        Me.imgsNamedSmallMenu.Images.SetKeyName(5, "Stueckliste")
        Me.imgsNamedSmallMenu.Images.SetKeyName(6, "_Stueckliste")
        Me.imgsNamedSmallMenu.Images.SetKeyName(7, "_Filter")
        '
        'Images
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Name = "Images"
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents imgsStatusZeileConnection As System.Windows.Forms.ImageList
    Public WithEvents imgsMainMenuSmall As System.Windows.Forms.ImageList
    Public WithEvents imgsSEStatus As System.Windows.Forms.ImageList
    Public WithEvents imgsFileTypes As System.Windows.Forms.ImageList
    Public WithEvents imgsMainView As System.Windows.Forms.ImageList
    Public WithEvents imgsTreeViewFolders As System.Windows.Forms.ImageList
    Public WithEvents imgsFilterEditKontextMenu As System.Windows.Forms.ImageList
    Public WithEvents imgsFilter As System.Windows.Forms.ImageList
    Public WithEvents imgsDetails As System.Windows.Forms.ImageList
    Public WithEvents imgsMainMenuBig As System.Windows.Forms.ImageList
    Public WithEvents imgsAppImages As System.Windows.Forms.ImageList
    Public WithEvents imgsNamedSmallMenu As System.Windows.Forms.ImageList

End Class
