;; acad.lsp: the CAD program loads this file when it starts; it loads the TORVEDOR macro project.
(vl-vbaload "C:/TORVEDOR Storage/TORVEDOR Install/quateNo.dvb")
