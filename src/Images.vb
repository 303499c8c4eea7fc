Imports DLM

Public Class Images
    Public ImageLists As Dictionary(Of DLM.FieldIDs, ImageList)
    Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ImageLists = New Dictionary(Of DLM.FieldIDs, ImageList)
        With ImageLists
            ' Extension and status fields map to lists whose image keys match those field values.
            .Add(DLM.FieldIDs.Erweiterung, imgsFileTypes)
            .Add(DLM.FieldIDs.Status, imgsSEStatus)
        End With
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

End Class
