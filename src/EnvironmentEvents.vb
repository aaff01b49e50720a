' Keeps the Visual Studio automation event sources and the DTE2 root object together as
' module-level fields, and each starts as Nothing until assigned. Option Compare Text makes = and
' string comparisons case-insensitive, and Option Strict Off permits late binding and implicit
' narrowing on these COM objects.
Option Compare Text
Option Strict Off
Option Explicit On

Imports EnvDTE
Imports EnvDTE80

Public Module EnvironmentEvents

    ''' <summary>
    ''' ContextStatic gives each context its own copy of every event field, so a value set in one
    ''' context is not seen in another; WithEvents rewires any Handles-clause method whenever a
    ''' field is reassigned.
    ''' </summary>
    <System.ContextStatic()> Public WithEvents BuildEvents As EnvDTE.BuildEvents
    <System.ContextStatic()> Public WithEvents CodeModelEvents As EnvDTE80.CodeModelEvents
    <System.ContextStatic()> Public WithEvents DebuggerEvents As EnvDTE.DebuggerEvents
    <System.ContextStatic()> Public WithEvents DebuggerExpressionEvaluationEvents As EnvDTE80.DebuggerExpressionEvaluationEvents
    <System.ContextStatic()> Public WithEvents DebuggerProcessEvents As EnvDTE80.DebuggerProcessEvents
    <System.ContextStatic()> Public WithEvents DocumentEvents As EnvDTE.DocumentEvents
    <System.ContextStatic()> Public WithEvents DTEEvents As EnvDTE.DTEEvents
    <System.ContextStatic()> Public WithEvents FindEvents As EnvDTE.FindEvents
    ''' <summary>
    ''' This field and SolutionItemsEvents share the ProjectItemsEvents type, so only the field name
    ''' tells them apart.
    ''' </summary>
    <System.ContextStatic()> Public WithEvents MiscFilesEvents As EnvDTE.ProjectItemsEvents
    <System.ContextStatic()> Public WithEvents OutputWindowEvents As EnvDTE.OutputWindowEvents
    <System.ContextStatic()> Public WithEvents SolutionItemsEvents As EnvDTE.ProjectItemsEvents
    <System.ContextStatic()> Public WithEvents ProjectsEvents As EnvDTE.ProjectsEvents
    <System.ContextStatic()> Public WithEvents SelectionEvents As EnvDTE.SelectionEvents
    <System.ContextStatic()> Public WithEvents SolutionEvents As EnvDTE.SolutionEvents
    <System.ContextStatic()> Public WithEvents TaskListEvents As EnvDTE.TaskListEvents
    <System.ContextStatic()> Public WithEvents TextDocumentKeyPressEvents As EnvDTE80.TextDocumentKeyPressEvents
    <System.ContextStatic()> Public WithEvents TextEditorEvents As EnvDTE.TextEditorEvents
    <System.ContextStatic()> Public WithEvents WindowEvents As EnvDTE.WindowEvents

    ''' <summary>
    ''' This field is neither ContextStatic nor WithEvents, so one value is shared by all contexts,
    ''' unlike the event fields.
    ''' </summary>
    Public DTE As EnvDTE80.DTE2
End Module
