Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace RALVELIXApplicationServices
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
	Public Delegate Sub DownloadApplicationCompletedEventHandler(ByVal sender As Object, ByVal e As DownloadApplicationCompletedEventArgs)

	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
	Public Delegate Sub DownloadSpecificVersionOfApplicationCompletedEventHandler(ByVal sender As Object, ByVal e As DownloadSpecificVersionOfApplicationCompletedEventArgs)

	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
	Public Delegate Sub ListAvailableApplicationsCompletedEventHandler(ByVal sender As Object, ByVal e As ListAvailableApplicationsCompletedEventArgs)

	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
	Public Delegate Sub GetLatestVersionForApplicationCompletedEventHandler(ByVal sender As Object, ByVal e As GetLatestVersionForApplicationCompletedEventArgs)

	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
	Public Delegate Sub RequestActivationCodeCompletedEventHandler(ByVal sender As Object, ByVal e As RequestActivationCodeCompletedEventArgs)

	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
	Public Delegate Sub ReportErrorCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
End Namespace
