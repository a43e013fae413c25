#!/usr/bin/env python3
"""Stand-in for the MINETRA programs that BlackListsNET hands work to and that are not part of this project
(the Integrador, OptimizarDescarga, OptimizarDescargaComplemento): each name here is a link to this script.
It does none of their work: it appends one line "name<TAB>arguments..." to <name>.log in the folder
$PROGRAMAS_DIR (default .data/programas under the work tree) and ends with code 0.
"""
import os, sys

nombre = os.path.basename(sys.argv[0])
carpeta = os.environ.get("PROGRAMAS_DIR") or os.path.join(os.path.dirname(os.path.realpath(__file__)), "..", "..", ".data", "programas")
os.makedirs(carpeta, exist_ok=True)
with open(os.path.join(carpeta, nombre + ".log"), "a", encoding="utf-8") as f:
    f.write("\t".join([nombre] + sys.argv[1:]) + "\n")
