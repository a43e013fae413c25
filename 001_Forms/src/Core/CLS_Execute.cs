using System;
using System.Diagnostics;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.GeneralConfig;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.GeneralConfig;

namespace BlackListsNETCore
{
    /// <summary>
    /// Procesos de BlackListsNET que corren sin ventana con los parámetros de la configuración.
    /// </summary>
    public class CLS_Execute
    {
        private CLS_ConfiguracionLNInfo parametros;

        /// <summary>
        /// Carga los parámetros de los procesos: la configuración de BlackListsNET.
        /// </summary>
        public void GetParameters()
        {
            parametros = new CLS_ConfiguracionLNBAL().GetGeneralConfigInfo();
        }

        /// <summary>
        /// Entrega el comando y el módulo al programa de MINETRA de la opción (por su nombre, en la carpeta de trabajo o
        /// en el PATH; PRC_DUPLIFILE es del Integrador), espera a que termine y regresa su código de salida.
        /// </summary>
        public int ExecuteOption(Options option, Modulos module, Commands command)
        {
            try
            {
                using (Process programa = Process.Start(new ProcessStartInfo(option.ToString(), string.Format("{0} {1}", module, command)) { UseShellExecute = false }))
                {
                    programa.WaitForExit();
                    return programa.ExitCode;
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("CLS_Execute.ExecuteOption: {0}", ex.Message));
            }
        }
    }
}
