Imports Deklarit.Components

Partial Public Class OrderTemplatesDataGrid
        Inherits DeklaritDataGrid

End Class
