Imports System
Imports System.Reflection
Imports System.Runtime.InteropServices

<Assembly: AssemblyTitle("Hosts Editor")>
<Assembly: AssemblyDescription("The best application for editing, updating your hosts file, allows permit/deny network access for any application or service on internet connection of windows pc, laptop.")>
<Assembly: AssemblyCompany("braderex.com")>
<Assembly: AssemblyProduct("Hosts Editor")>
<Assembly: AssemblyCopyright("Copyright © braderex.com 2018")>
<Assembly: AssemblyTrademark("Braderex.com")>

<Assembly: ComVisible(False)>

<Assembly: Guid("595ce29e-a228-4462-adba-2658ead048f7")>

<Assembly: AssemblyVersion("2.0.9.0")>
<Assembly: AssemblyFileVersion("2.0.9.0")>
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Tests")>


Namespace A
''' <summary>
''' Restricted by AttributeUsage to assembly targets, so it can only be applied with the Assembly:
''' prefix, like the attributes above; AllowMultiple keeps its default of False, so an assembly can
''' carry at most one instance.
''' </summary>
<AttributeUsage(AttributeTargets.Assembly)>
Friend Class AssemblyInfoAttribute
    Inherits Attribute
    ''' <summary>
    ''' Applying the attribute needs exactly one string argument, since this is its only
    ''' constructor.
    ''' </summary>
    Public Sub New(str As String)
    End Sub
End Class
End Namespace
