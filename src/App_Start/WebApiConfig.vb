Public Module WebApiConfig
	Public Sub Register(ByVal config As HttpConfiguration)
		config.MapHttpAttributeRoutes()

		' Named as DocsController.GetValue's parameter, so api/Docs/F001-1 reaches it.
		config.Routes.MapHttpRoute(
			name:="DefaultApi",
			routeTemplate:="api/{controller}/{nombre}",
			defaults:=New With {.nombre = RouteParameter.Optional}
		)
	End Sub
End Module
