' Declares the Friend class MasterDataCommands in the Shared namespace with no members, so this
' declaration holds no state and runs nothing.
Imports System.ServiceModel
Imports System.Diagnostics.CodeAnalysis
Imports DevExpress.Mvvm
Imports System.Windows
Imports Renlarex.Shared.Core
Imports Renlarex.Shared.Presentation.Core
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.SData.Client
Imports Renlarex.Shared.SData.Client.Core
Imports Renlarex.Shared.ControlCenter.Controller.Shared.CommandValue

Namespace [Shared]

    Friend Class MasterDataCommands

    End Class

End Namespace
