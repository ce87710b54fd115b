''' <summary>
''' Configurator control contract: settable article and order datasets, position rows, configurator,
''' installation row and message label, plus Boolean Initialize, Clear and the DataPersistet event.
''' </summary>
Public Interface IConfiguratorControl

    Property ArticleDs() As DataAccessLayer.DsArtikel
    Property OrderDs() As DataAccessLayer.DsAuftrag
    Property Items() As DataAccessLayer.DsAuftrag.PositionenRow()
    Property Configurator() As InformationManager.ArticleConfigurator
    Property Installation() As DataAccessLayer.DsAuftrag.AnlagenKopfRow

    Property MessageLabel() As AdvancedControls.ColorLabel

    Function Initialize() As Boolean

    Sub Clear()

    Event DataPersistet(ByVal sender As Object, ByVal e As EventArgs)

End Interface
