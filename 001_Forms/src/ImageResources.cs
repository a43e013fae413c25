using System.Drawing;
using System.Reflection;

/// <summary>
/// Recursos del programa: las imágenes de los botones (en blanco) y la clave del sistema.
/// </summary>
public static class ImageResources
{
    /// <summary>Clave del sistema: el nombre del programa.</summary>
    public static string GetText()
    {
        return Assembly.GetExecutingAssembly().GetName().Name;
    }

    public static Image GetBitmapPrimary()
    {
        return new Bitmap(16, 16);
    }

    public static Image GetBitmapSecondary()
    {
        return new Bitmap(16, 16);
    }

    public static Image GetBitmapQuinary()
    {
        return new Bitmap(16, 16);
    }

    public static Image GetBitmapSenary()
    {
        return new Bitmap(16, 16);
    }

    public static Image GetBitmapSeptenary()
    {
        return new Bitmap(16, 16);
    }
}
