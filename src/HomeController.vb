' MVC controller serving the home view with its page title set.
Imports System.Web.Mvc

Public Class HomeController
	Inherits System.Web.Mvc.Controller

	Function Index() As ActionResult
		ViewData("Title") = "Home Page"

		Return View()
	End Function
End Class
