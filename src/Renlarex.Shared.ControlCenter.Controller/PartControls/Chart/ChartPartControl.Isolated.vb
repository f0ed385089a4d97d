Imports System.Windows
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.SData.Interface.V2
Imports Telerik.Windows.Controls
Imports Telerik.Windows.Controls.Charting

Namespace PartControls.Chart
    Partial Public Class ChartPartControl
        Inherits PartControlBase

    End Class
End Namespace
