''' <summary>
''' Maps the conventional MVC route, so an empty path reaches Home's Index and id may be left out.
''' </summary>
Public Module RouteConfig
	Public Sub RegisterRoutes(ByVal routes As RouteCollection)
		routes.MapRoute(
			name:="Default",
			url:="{controller}/{action}/{id}",
			defaults:=New With {.controller = "Home", .action = "Index", .id = UrlParameter.Optional}
		)
	End Sub
End Module
