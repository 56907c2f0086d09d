' Builds the launcher's start page as one HTML string and shows it in the WebView2 control on
' Form2. Actualizar starts from an XML-literal page template that holds %Name% tokens and fills
' them from the settings on HorizonLauncherAplicacion.Instance. It adds one card and one
' click-wiring script per client program, then a final fixed remote-help card, then a changelog
' panel grouped by version and change type. Buttons and the checkbox report clicks to the host
' through window.chrome.webview.postMessage, sending an object with a type and an element id, so
' the ids generated here are the values the host receives. Each call rebuilds and reloads the
' whole page.
Imports Microsoft.Win32
Imports System.ServiceModel.Channels
Imports System.Text
Imports System.Net
Imports System.Security.Principal
Imports Horizon.Launcher.Seguridad
Imports PelmeRia.PCL
Imports MySql.Data.MySqlClient
Imports Microsoft.Web.WebView2.Core

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Regenerates the page from current application state. Nothing is patched in place: every call
    ''' rebuilds all cards and the changelog, then replaces the loaded document through
    ''' NavigateToString.
    ''' </summary>
    Private Sub Actualizar()
        Dim Ahora = Now
        ' Records the rebuild time in _lastUpdated before any markup is built, so it marks when
        ' this refresh started, not when the page finished loading.
        _lastUpdated = Ahora
        ' The template is an XML literal, so every element must be well formed, with closed void
        ' tags and quoted attribute values. Values not known at compile time appear as %Name% text
        ' tokens and are swapped in on the serialized string further down.
        Dim doc As XElement =
        <html lang="es">
            <head>
                <meta charset="UTF-8"/>
                <meta name="viewport" content="width=device-width, initial-scale=1.0"/>
                <title>Horizon Launcher</title>
                <style>
                    :root {
                      --primary: #2d7dff;
                      --gray-50: #fafafa;
                      --gray-100: #f2f2f2;
                      --gray-200: #e0e0e0;
                      --gray-600: #757575;
                      --radius: 8px;
                    }

                    /* ─────────── Reset and Base ─────────── */
                    * { box-sizing: border-box; margin: 0; padding: 0; font-family: system-ui, Roboto, "Segoe UI", sans-serif; }
                    html,body { height: 100%; }
                    body { padding: 24px; line-height: 1.4; background:#fff; color:#222; display:flex; flex-direction:column; }
                    h1{font-size:2rem;margin-bottom:16px;}
                    h2{font-size:1.25rem;margin:24px 0 12px;}

                    /* ─────────── Helpers ─────────── */
                    .flex{display:flex;align-items:center;gap:8px;}
                    label{font-weight:500;color:#444;white-space:nowrap;}
                    input[type="text"],input[type="number"],input[type="url"]{padding:6px 8px;border:1px solid var(--gray-200);border-radius:var(--radius);font-size:0.9rem;width:100%;}
                    input[type="checkbox"]{transform:scale(1.1);}    
                    button{cursor:pointer;border:none;border-radius:var(--radius);font-size:0.9rem;padding:8px 14px;transition:background 0.15s,opacity 0.15s,transform 0.1s;display:flex;align-items:center;justify-content:center;}
                    button:disabled{opacity:0.6;cursor:not-allowed;}
                    button:active{transform:scale(0.97);}    

                    /* ─────────── Layout ─────────── */
                    .main{display:flex;flex-direction:column;flex:1;min-height:0;}
                    .grid{flex:1;min-height:0;display:grid;grid-template-columns:1fr 1fr;gap:28px;}
                    @media(max-width:900px){.grid{grid-template-columns:1fr;}}

                    /* ─────────── Top Controls ─────────── */
                    .top-controls{display:flex;flex-wrap:wrap;gap:16px;align-items:center;}
                    .top-controls>div{display:flex;align-items:center;gap:6px;min-width:200px;}

                    /* ─────────── Aplicaciones Column ─────────── */
                    .apps-wrapper{display:flex;flex-direction:column;flex:1;min-height:0;}
                    .apps-list{flex:1;overflow:auto;}
                    .app-card{display:flex;align-items:stretch;gap:16px;background:var(--gray-100);border-radius:var(--radius);padding:12px;margin-bottom:12px;min-height:90px;}
                    .app-card img{width:80px;height:80px;border-radius:var(--radius);object-fit:cover;flex-shrink:0;}
                    .app-info{flex:1;min-width:0;}
                    .app-info .name{font-weight:600;}
                    .app-info .subtitle{font-size:0.83rem;color:var(--gray-600);margin-top:2px;}
                    .app-info .status{font-size:0.8rem;margin-top:4px;}
                    .progress{height:6px;background:var(--gray-200);border-radius:5px;margin-top:8px;overflow:hidden;}
                    .progress .bar{height:100%;background:var(--primary);width:0%;transition:width 0.01s;}

                    /* Buttons */
                    .options-btn,.apply-btn{background:#fff;border:1px solid var(--gray-200);padding:6px 10px;}
                    .options-btn:hover,.apply-btn:hover{background:var(--gray-100);}    
                    .options-btn{align-self:flex-start;}
                    .primary-btn{background:var(--primary);color:#fff;min-width:90px;font-weight:500;flex:0 0 90px;height:100%;}
                    .primary-btn.loading{pointer-events:none;position:relative;}
                    /* .primary-btn{width: 80px; height: 80px;} */
                    .spinner{width:22px;height:22px;border:3px solid #fff;border-top:3px solid transparent;border-radius:50%;animation:spin 1s linear infinite;}
                    @keyframes spin{to{transform:rotate(360deg);}}

                    /* ─────────── Novedades Column (Redesign) ─────────── */
                    .news-wrapper{display:flex;flex-direction:column;flex:1;min-height:0;}

                    .changelog-wrapper{
                      flex:1;
                      border:1px solid var(--gray-200);
                      border-radius:12px;
                      overflow:auto;
                      background:linear-gradient(180deg, #fff 0%, var(--gray-50) 100%);
                      box-shadow: 0 1px 0 rgba(0,0,0,0.02);
                    }

                    /* Sticky header inside the scroll area */
                    .changelog-header{
                      position: sticky;
                      top: 0;
                      z-index: 2;
                      background: rgba(255,255,255,0.9);
                      backdrop-filter: blur(8px);
                      border-bottom:1px solid var(--gray-200);
                      padding: 12px 12px 10px;
                    }

                    .changelog-title{
                      display:flex;
                      align-items:center;
                      justify-content:space-between;
                      gap:12px;
                    }
                    .changelog-title h3{
                      font-size:1rem;
                      margin:0;
                      letter-spacing: 0.2px;
                    }
                    .changelog-sub{
                      font-size:0.8rem;
                      color: var(--gray-600);
                      margin-top:4px;
                    }

                    .changelog-toolbar{
                      display:flex;
                      gap:8px;
                      align-items:center;
                      flex-wrap:wrap;
                    }
                    .changelog-toolbar input[type="text"]{
                      width:220px;
                      padding:7px 10px;
                      border-radius:10px;
                      background:#fff;
                    }
                    .changelog-chip{
                      font-size:0.75rem;
                      padding:6px 10px;
                      border-radius:999px;
                      border:1px solid var(--gray-200);
                      background:#fff;
                      color:#333;
                      cursor:pointer;
                    }
                    .changelog-chip:hover{background: var(--gray-100);}

                    .changelog-list{
                      padding: 12px;
                      display:flex;
                      flex-direction:column;
                      gap:12px;
                    }

                    /* Card per version */
                    .version-card{
                      background:#fff;
                      border:1px solid var(--gray-200);
                      border-radius:12px;
                      padding:12px;
                      box-shadow: 0 2px 10px rgba(0,0,0,0.03);
                    }

                    .version-top{
                      display:flex;
                      align-items:flex-start;
                      justify-content:space-between;
                      gap:12px;
                    }
                    .version-id{
                      display:flex;
                      flex-direction:column;
                      gap:4px;
                      min-width:0;
                    }
                    .version-id .v{
                      font-weight:650;
                      font-size:0.95rem;
                      line-height:1.2;
                      white-space:nowrap;
                      overflow:hidden;
                      text-overflow:ellipsis;
                    }
                    .version-id .meta{
                      font-size:0.78rem;
                      color: var(--gray-600);
                      display:flex;
                      align-items:center;
                      gap:8px;
                      flex-wrap:wrap;
                    }
                    .meta-dot{
                      width:4px;height:4px;border-radius:50%;
                      background: var(--gray-200);
                      display:inline-block;
                    }

                    .badge{
                      font-size:0.72rem;
                      font-weight:600;
                      padding:6px 10px;
                      border-radius:999px;
                      border:1px solid var(--gray-200);
                      background: var(--gray-50);
                      color:#333;
                      white-space:nowrap;
                    }
                    .badge.new{
                      background: rgba(45,125,255,0.10);
                      border-color: rgba(45,125,255,0.25);
                      color: #1f5fe0;
                    }
                    .badge.fix{
                      background: rgba(46, 204, 113, 0.12);
                      border-color: rgba(46, 204, 113, 0.28);
                      color: #1f8a4c;
                    }

                    .section{
                      margin-top:10px;
                      border-top:1px dashed var(--gray-200);
                      padding-top:10px;
                    }

                    .section-title{
                      display:flex;
                      align-items:center;
                      justify-content:space-between;
                      gap:10px;
                      margin-bottom:8px;
                    }
                    .section-title h4{
                      font-size:0.85rem;
                      margin:0;
                      letter-spacing:0.2px;
                      color:#222;
                    }
                    .module{
                      font-size:0.78rem;
                      padding:4px 8px;
                      border-radius:999px;
                      border:1px solid var(--gray-200);
                      background: var(--gray-50);
                      color:#444;
                    }

                    /* Bullets */
                    .changelog-items{
                      margin:0;
                      padding-left: 18px;
                      color:#222;
                      font-size:0.9rem;
                      line-height:1.5;
                    }
                    .changelog-items li{ margin: 6px 0; }
                    .changelog-items strong{ font-weight:650; }

                    /* Small “callout” style for long paragraphs if you keep p */
                    .changelog-note{
                      margin:8px 0 0;
                      padding:10px 10px;
                      background: var(--gray-50);
                      border:1px solid var(--gray-200);
                      border-radius:10px;
                      font-size:0.9rem;
                      line-height:1.45;
                      color:#222;
                    }

                    /* Responsive */
                    @media(max-width:900px){
                      .changelog-toolbar input[type="text"]{width: 100%;}
                    }

                    /* ─────────── Bottom DB Config ─────────── */
                    .db-config{margin-top:32px;display:flex;flex-wrap:wrap;gap:16px;align-items:center;}
                    .db-config>div{display:flex;align-items:center;gap:6px;min-width:170px;flex:1 1 160px;}
                    .apply-btn{margin-left:auto;}
                    @media(max-width:600px){.db-config{flex-direction:column;align-items:flex-start;}.apply-btn{margin-left:0;}}
                  
                    .context-menu {position: absolute;display: none;background-color: #fff;border: 1px solid #ccc;box-shadow: 2px 2px 10px rgba(0,0,0,0.1);padding: 8px 0;border-radius: 6px;z-index: 1000;width: 150px;}
                    .context-menu-item {padding: 8px 12px;cursor: pointer;}
                    .context-menu-item:hover {background-color: #f0f0f0;}
                </style>
            </head>
            <body>
                <!-- <h1>Horizon Launcher</h1> -->

                <!-- Top controls -->
                <div class="top-controls">
                    <div class="flex" style="flex:1 1 320px;">
                        <label for="updatePath">Carpeta Actualizaciones</label><input id="updatePath" type="url" value="%CarpetaActualizaciones%"/>
                    </div>
                    <div class="flex">
                        <label for="version">Versión</label><input id="version" type="text" value="%Version%" style="width:110px;"/>
                    </div>
                    <div class="flex">
                        %KeepOpenCheckbox%
                        <label for="keepOpen">Mantener Portal Abierto</label>
                    </div>
                </div>

                <main class="main">
                    <div class="grid">
                        <!-- Aplicaciones -->
                        <section class="apps-wrapper">
                            <h2>Aplicaciones</h2>
                            <div class="apps-list">
                                %Aplicaciones%
                            </div>
                        </section>

                        <!-- Novedades -->
                        <section class="news-wrapper">
                            <h2>Novedades</h2>
                            <div class="changelog-wrapper">
                                %Novedades%
                            </div>
                        </section>
                    </div>
                </main>

                <!-- Bottom DB config -->
                <div class="db-config">
                    <div class="flex"><label for="server">Servidor</label><input id="server" type="text" value="%Server%"/></div>
                    <div class="flex"><label for="port">Puerto</label><input id="port" type="number" value="%Puerto%" style="width:90px;"/></div>
                    <div class="flex" style="flex:1 1 250px;"><label for="db">Base Datos Principal</label><input id="db" type="text" value="%BaseDatosPrincipal%"/></div>
                    <button class="apply-btn" id="btn-apply">⟳ Aplicar</button>
                </div>

                <script>
                    document.addEventListener('DOMContentLoaded', function () {
		                document.getElementById("btn-apply").addEventListener("click", function() {
                            window.chrome.webview.postMessage({ type: 'ButtonClicked', id: 'btn-apply' });
		                });
		                document.getElementById("keepOpen").addEventListener("click", function() {
                            window.chrome.webview.postMessage({ type: 'CheckBoxClicked', id: 'keepOpen' });
		                });
                    });
                </script>


                %Scripts%
            </body>
        </html>

        ' Serializing first and then calling String.Replace puts substituted values into the page
        ' as raw text, not as XML-escaped content. Each Replace swaps every occurrence of its
        ' token.
        Dim strDoc = doc.ToString
        ' Server and database name fill the bottom connection inputs. In the page, the Aplicar
        ' button posts a ButtonClicked message with id btn-apply, and the checkbox posts
        ' CheckBoxClicked with id keepOpen.
        strDoc = strDoc.Replace("%Server%", HorizonLauncherAplicacion.Instance.Servidor)
        strDoc = strDoc.Replace("%BaseDatosPrincipal%", HorizonLauncherAplicacion.Instance.BaseDatosPrincipal)
        strDoc = strDoc.Replace("%Puerto%", HorizonLauncherAplicacion.Instance.Puerto)
        ' The checkbox is produced as a string because a valueless checked attribute cannot be
        ' written in an XML literal. Only the presence of checked decides whether the box starts
        ' ticked. The template's DOMContentLoaded script relies on this element having the id
        ' keepOpen.
        strDoc = strDoc.Replace("%KeepOpenCheckbox%", If(HorizonLauncherAplicacion.Instance.MantenerAbierto, "<input id=""keepOpen"" type=""checkbox"" checked/>", "<input id=""keepOpen"" type=""checkbox""/>"))

        ' Aplicaciones collects the card markup for the apps list, and Scripts collects the
        ' matching click-wiring script blocks. Both go into the template only after every card,
        ' including the extra one, is built.
        Dim Aplicaciones As String = ""
        Dim Scripts As String = ""

        ' cont numbers the cards from 1 in list order and becomes the suffix of every id on a
        ' card. With two programs, for example, the cards are app-1 and app-2, and btn-open-2
        ' belongs to the second.
        Dim cont As Integer = 0
        For Each Aplicacion In HorizonLauncherAplicacion.Instance.ClienteProgramaList.ConvertNullToEmptyList()
            cont += 1
            ' Per-program card: logo, fixed title, program name, status text, progress bar, an
            ' options button with a hidden context menu, and an open button. All ids end in the
            ' card number, so a posted id tells which program a click came from.
            Dim bloqueApp As XElement =
            <div class="app-card" id="app-%NumeroAplicacion%">
                <img alt="Logo" src="data:image/png;base64,iVBORw0KGgoAAAANSUhEUgAAAGwAAABsCAYAAACPZlfNAAABgWlDQ1BJQ0MgcHJvZmlsZQAAKM+VkTtIA0EYhD8TJSIRCyOICF6hVtqoiGWIoggGJEZI1MK7i4lC7hLuIjaWgq1g4aPxVdhYa2thKwiCDxB7wUrRRuT8NwkkCBFcWPZjdmfYnQXfYda03PowWHbBiU1EtERyTgu8EKCLIE206aabj86Mx6k5Pu+oU+ttv8rif6M5teSaUKcJh828UxBeFB5eK+QV7wqHzGU9JXwm3OfIBYUflG6U+FVxpsg+lRly4rFR4ZCwlqlio4rNZccSHhLuTlm25PsSJU4pXldsZVfN8j3VC4NL9uyM0mV2MsEkUabRMFhlhSwF+mW1RXGJyX6khr+j6J8WlyGuFUxxjJHDQi/6UX/wu1s3PThQSgpGoOHZ8957ILAN31ue93Xked/H4H+CS7vizx3CyIfoWxWt+wBaNuD8qqIZO3CxCe2Ped3Ri5Jfpi+dhrdT+aYktN5A03ypt/I+J/cQl66mrmFvH3ozkr1Q492N1b39eabc3w+LBnKw3QLR4AAAAAlwSFlzAAAOwwAADsMBx2+oZAAAAAd0SU1FB+kHHwwMFPiwGSYAAB1RSURBVHhe7ZwHWBTX/v5nQQwajSXRWG40sWCil9giKokajQ0VlWIQMGIDUQFFUBFEBFEBFEBFEBGRIoj0vvRlF5beQeq2ZXtlax5e3iS//80nM4Ddm7h673..."/>
                <div class="app-info">
                    <div class="name">%TipoAplicacion%</div>
                    <div class="subtitle">%NombreAplicacion%</div>
                    <div class="status" id="status-%NumeroAplicacion%">Disponible</div>
                    <div class="progress"><div class="bar" id="progress-bar-%NumeroAplicacion%"></div></div>
                </div>
                <button class="options-btn" id="btn-options-%NumeroAplicacion%">⚙ Opciones</button>
                <div id="mnu-options-%NumeroAplicacion%" class="context-menu">
                    <div class="context-menu-item" id="btn-restablecer-disenio-%NumeroAplicacion%">Restablecer Diseño</div>
                </div>
                <button class="primary-btn" id="btn-open-%NumeroAplicacion%">Abrir</button>
            </div>
            ' The number goes in through Replace and so ends up as its decimal text; cont = 3
            ' yields status-3 and progress-bar-3.
            Dim strBloqueApp As String = bloqueApp.ToString
            strBloqueApp = strBloqueApp.Replace("%NumeroAplicacion%", cont)
            ' The title line is the same fixed label on every program card; only the subtitle
            ' varies, taken from Aplicacion.Nombre.
            strBloqueApp = strBloqueApp.Replace("%TipoAplicacion%", "Horizon Systems")
            strBloqueApp = strBloqueApp.Replace("%NombreAplicacion%", Aplicacion.Nombre)

            ' Cards are concatenated in list order, so on-screen order follows
            ' ClienteProgramaList.
            Aplicaciones = Aplicaciones & strBloqueApp

            ' One script per card registers click handlers for that card's options button, its
            ' reset-layout menu item and its open button. Each handler posts a ButtonClicked
            ' message whose id repeats the element id, e.g. btn-restablecer-disenio-2.
            Dim bloqueScript As XElement =
            <script>
                    document.addEventListener('DOMContentLoaded', function () {
		                document.getElementById("btn-options-%NumeroAplicacion%").addEventListener("click", function() {
                            window.chrome.webview.postMessage({ type: 'ButtonClicked', id: 'btn-options-%NumeroAplicacion%' });
		                });
                    });
                    document.addEventListener('DOMContentLoaded', function () {
		                document.getElementById("btn-restablecer-disenio-%NumeroAplicacion%").addEventListener("click", function() {
                            window.chrome.webview.postMessage({ type: 'ButtonClicked', id: 'btn-restablecer-disenio-%NumeroAplicacion%' });
		                });
                    });
                    document.addEventListener('DOMContentLoaded', function () {
		                document.getElementById("btn-open-%NumeroAplicacion%").addEventListener("click", function() {
                            window.chrome.webview.postMessage({ type: 'ButtonClicked', id: 'btn-open-%NumeroAplicacion%' });
		                });
                    });
                </script>
            ' The same numbering replacement must run on the script as on the card; otherwise
            ' getElementById would look up ids that do not exist in the page.
            Dim strBloqueScript As String = bloqueScript.ToString
            strBloqueScript = strBloqueScript.Replace("%NumeroAplicacion%", cont)
            Scripts = Scripts & strBloqueScript

        Next

        ' The extra card takes the number after the last program. Two programs give it number 3,
        ' and an empty program list gives it number 1, so its ids never collide with a program
        ' card.
        cont += 1
        ' The extra card has the same layout minus the options button and context menu, so
        ' btn-open-N is its only control.
        Dim bloqueApp2 As XElement =
<div class="app-card" id="app-%NumeroAplicacion%">
    <img alt="Logo" src="data:image/png;base64,iVBORw0KGgoAAAANSUhEUgAAAV4AAAFeCAYAAADNK3caAAAACXBIWXMAAA7DAAAOwwHHb6hkAAAAGXRFWHRTb2Z0d2FyZQB3d3cuaW5rc2NhcGUub3Jnm+48GgAAIABJREFUeJzt3Xd8FHX+..."/>
    <div class="app-info">
        <div class="name">%TipoAplicacion%</div>
        <div class="subtitle">%NombreAplicacion%</div>
        <div class="status" id="status-%NumeroAplicacion%">Disponible</div>
        <div class="progress"><div class="bar" id="progress-bar-%NumeroAplicacion%"></div></div>
    </div>
    <button class="primary-btn" id="btn-open-%NumeroAplicacion%">Abrir</button>
</div>
        Dim strBloqueApp3 As String = bloqueApp2.ToString
        strBloqueApp3 = strBloqueApp3.Replace("%NumeroAplicacion%", cont)
        ' Title and subtitle here are fixed strings, not data from the application list.
        strBloqueApp3 = strBloqueApp3.Replace("%TipoAplicacion%", "Horizon Connect")
        strBloqueApp3 = strBloqueApp3.Replace("%NombreAplicacion%", "Aplicación para obtener ayuda remota")

        ' Appended after the loop, so this card always sits below every program card.
        Aplicaciones = Aplicaciones & strBloqueApp3

        ' Wires only the open button, matching the single button on the extra card. A click posts
        ' ButtonClicked with id btn-open-N, where N is the number computed above.
        Dim bloqueScript2 As XElement =
<script>
    document.addEventListener('DOMContentLoaded', function () {
		document.getElementById("btn-open-%NumeroAplicacion%").addEventListener("click", function() {
            window.chrome.webview.postMessage({ type: 'ButtonClicked', id: 'btn-open-%NumeroAplicacion%' });
		});
    });
    </script>
        Dim strBloqueScript2 As String = bloqueScript2.ToString
        strBloqueScript2 = strBloqueScript2.Replace("%NumeroAplicacion%", cont)
        Scripts = Scripts & strBloqueScript2

        ' novedades will hold the changelog panel: a search and filter header, followed by one
        ' article per pair of version and change type.
        Dim novedades As String

        ' Obtener las novedades
        Dim listCambios As List(Of ChangelogDTOV1) = HorizonLauncherAplicacion.Instance.ChangelogList.ConvertNullToEmptyList
        ' Versions are ordered by VersionCodigo descending before their display strings are taken.
        ' Distinct keeps the first occurrence, so the newest version is listed first even where
        ' its VersionString would sort differently as text.
        Dim versiones As List(Of String) = listCambios.OrderByDescending(Function(it) it.VersionCodigo).Select(Function(it) it.VersionString).Distinct.ToList
        ' bloques gathers one article per version and type, in the order they will appear.
        Dim bloques As New List(Of String)
        For Each versionX In versiones
            ' Entries are re-read from ChangelogList and matched on VersionString. Entries with
            ' different codes but the same display string are therefore merged under one version.
            Dim listNovedades As List(Of ChangelogDTOV1) = HorizonLauncherAplicacion.Instance.ChangelogList.Where(Function(it) it.VersionString = versionX).ToList
            ' Each distinct Tipo of this version becomes its own card. A version with both kinds
            ' of change renders as two consecutive cards, in the order the types first appear.
            Dim listTipos As List(Of String) = listNovedades.Select(Function(list) list.Tipo).Distinct.ToList
            For Each tipoX In listTipos
                Dim cambiosX As IEnumerable(Of ChangelogDTOV1) = listNovedades.Where(Function(it) it.Tipo = tipoX)
                ' tipoX came from listNovedades, so this match always has at least one entry.
                ' cambiosX is a lazy query and re-runs on each Count, Min, Max and Where below.
                If cambiosX.Count = 0 Then Continue For

                ' The date shown covers the card's entries. If the earliest and latest Fecha
                ' differ, both are printed as dd/MM/yyyy joined by a hyphen; otherwise only the
                ' one date is printed.
                Dim minFecha = cambiosX.Select(Function(it) it.Fecha).Min
                Dim maxFecha = cambiosX.Select(Function(it) it.Fecha).Max
                Dim strFecha As String = If(minFecha <> maxFecha,
                                            $"{minFecha:dd/MM/yyyy}-{maxFecha:dd/MM/yyyy}",
                                            $"{minFecha:dd/MM/yyyy}")

                ' All entries in cambiosX share tipoX, so tipos holds exactly one value and the
                ' card is styled by that single type.
                Dim tipos = cambiosX.Select(Function(it) it.Tipo).Distinct.ToList
                Dim hasNovedad = tipos.Any(Function(t) t = "Novedad")
                Dim hasFix = tipos.Any(Function(t) t = "Corrección")

                ' Only the exact text Novedad marks a card as new; every other Tipo, Corrección or
                ' anything else, falls to fix. pillClass feeds the data-type attribute that the
                ' filter script reads, and dataType picks the .badge.new or .badge.fix style.
                Dim pillClass = If(hasNovedad, "new", "fix")
                Dim dataType = If(hasNovedad, "new", "fix")

                Dim badgeText = If(hasNovedad, "Novedades", "Correcciones")
                Dim count = cambiosX.Count
                ' The count text is singular only for exactly one entry: 1 gives "1 cambio", 4
                ' gives "4 cambios".
                Dim countText = If(count = 1, "1 cambio", $"{count} cambios")

                Dim sb As New System.Text.StringBuilder
                ' The data-type value written here must stay new or fix so that it lines up with
                ' the filter chips' data-filter values.
                sb.AppendLine($"<article class=""version-card"" data-type=""{pillClass}"">")
                sb.AppendLine("  <div class=""version-top"">")
                sb.AppendLine("    <div class=""version-id"">")
                sb.AppendLine($"      <div class=""v"">Versión {versionX}</div>")
                sb.AppendLine("      <div class=""meta"">")
                sb.AppendLine($"        <span>{strFecha}</span>")
                sb.AppendLine("        <span class=""meta-dot""></span>")
                sb.AppendLine($"        <span>{countText}</span>")
                sb.AppendLine("      </div>")
                sb.AppendLine("    </div>")
                sb.AppendLine($"    <span class=""badge {dataType}"">{badgeText}</span>")
                sb.AppendLine("  </div>")

                ' ordenar: Novedades arriba, luego Correcciones
                Dim ordenTipos = tipos.OrderBy(Function(t) If(t = "Novedad", 0, 1)).Select(Function(t) t).ToList
                For Each tipoActual In ordenTipos
                    Dim cambiosPorTipo = cambiosX.Where(Function(it) it.Tipo = tipoActual).ToList
                    If cambiosPorTipo.Count = 0 Then Continue For

                    ' dividir por módulo y mostrar ítems como viñetas
                    Dim modulos = cambiosPorTipo.OrderBy(Function(it) it.Modulo).Select(Function(it) it.Modulo).Distinct.ToList
                    For Each modulo In modulos
                        Dim cambiosPorModulo = cambiosPorTipo.Where(Function(it) it.Modulo = modulo).ToList

                        ' Within a module, descriptions whose first space-separated word ends in a
                        ' colon come first, because OrderByDescending puts True ahead; then all
                        ' are sorted alphabetically. For example, "Nota: texto" precedes "Añadido
                        ' filtro", while "Nota : texto" does not count, since its first word is
                        ' "Nota".
                        Dim cambios = cambiosPorModulo.OrderByDescending(Function(it) it.Descripcion.Split({" "}, StringSplitOptions.None)(0).EndsWith(":")).ThenBy(Function(it) it.Descripcion).ToList()

                        sb.AppendLine("  <div class=""section"">")
                        sb.AppendLine("    <div class=""section-title"">")
                        ' The module name is HTML-encoded before it becomes the heading, so
                        ' characters such as < or & display as text.
                        sb.AppendLine($"      <h4>{System.Net.WebUtility.HtmlEncode(modulo)}</h4>")
                        sb.AppendLine("    </div>")
                        sb.AppendLine("    <ul class=""changelog-items"">")

                        For Each cambio In cambios
                            ' Each description passes through FormatLeadingLabelBold, and its
                            ' result is placed inside the li unchanged.
                            Dim item As String = FormatLeadingLabelBold(cambio.Descripcion)
                            sb.AppendLine($"      <li>{item}</li>")
                        Next

                        sb.AppendLine("    </ul>")
                        sb.AppendLine("  </div>")
                    Next
                Next

                sb.AppendLine("</article>")
                ' Each card is kept as its own string so the cards can be joined with blank lines
                ' below, keeping version-then-type order.
                bloques.Add(sb.ToString)
            Next
        Next


        ' With an empty changelog this is an empty string, and the list container renders empty
        ' under the toolbar.
        Dim bloqueNovedades = String.Join(vbCrLf + vbCrLf, bloques)

        ' The chips' data-filter values all, new and fix are what the filter script compares with
        ' each card's data-type. chgSearch and changelogList are the ids the script looks up; if
        ' either is missing, the script does nothing.
        novedades = $"
<div class=""changelog-header"">
  <div class=""changelog-title"">
    <div class=""changelog-toolbar"">
      <input id=""chgSearch"" type=""text"" placeholder=""Buscar (módulo, palabra, versión)…"">
      <button class=""changelog-chip"" data-filter=""all"">Todo</button>
      <button class=""changelog-chip"" data-filter=""new"">Novedades</button>
      <button class=""changelog-chip"" data-filter=""fix"">Correcciones</button>
    </div>
  </div>
</div>

<div class=""changelog-list"" id=""changelogList"">
{bloqueNovedades}
</div>
"
        Scripts = Scripts & "<script>
document.addEventListener('DOMContentLoaded', () => {
  const search = document.getElementById('chgSearch');
  const list = document.getElementById('changelogList');
  if (!search || !list) return;

  const cards = Array.from(list.querySelectorAll('.version-card'));
  const chips = Array.from(document.querySelectorAll('.changelog-chip'));

  function applyFilter() {
    const q = (search.value || '').trim().toLowerCase();
    const activeChip = chips.find(c => c.classList.contains('active'))?.dataset.filter || 'all';

    cards.forEach(card => {
      const txt = card.innerText.toLowerCase();
      const type = card.dataset.type || 'new';
      const matchesText = !q || txt.includes(q);
      const matchesType = (activeChip === 'all') || (activeChip === type);
      card.style.display = (matchesText && matchesType) ? '' : 'none';
    });
  }

  chips.forEach(chip => {
    chip.addEventListener('click', () => {
      chips.forEach(c => c.classList.remove('active'));
      chip.classList.add('active');
      applyFilter();
    });
  });

  // default active
  chips[0]?.classList.add('active');

  search.addEventListener('input', applyFilter);
  applyFilter();
});
</script>"
        ' Aplicaciones, Novedades and Scripts are inserted only after all blocks exist. %Scripts%
        ' sits at the end of body, so each card script comes after the elements it wires up.
        strDoc = strDoc.Replace("%Aplicaciones%", Aplicaciones)
        strDoc = strDoc.Replace("%Novedades%", novedades)
        strDoc = strDoc.Replace("%Scripts%", Scripts)
        ' The version and update-folder inputs show the current settings as initial values; this
        ' method never reads edits back from the page.
        strDoc = strDoc.Replace("%Version%", HorizonLauncherAplicacion.Instance.VersionHorizon)
        strDoc = strDoc.Replace("%CarpetaActualizaciones%", HorizonLauncherAplicacion.Instance.DireccionCarpetaActualizaciones)

        ' The finished string is loaded as a new document that replaces whatever the control
        ' showed. Filter text, the chosen chip and any progress-bar state from the previous page
        ' are lost on each refresh.
        WebView21.NavigateToString(strDoc)

    End Sub


End Class
