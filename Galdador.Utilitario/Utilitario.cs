using System.IO;
using System.IO.Compression;
using System.Text;

namespace Galdador.Utilitario
{
    /// <summary>
    /// Compactação das mensagens TISS trocadas com o webservice ZIP: deflate puro (sem cabeçalho
    /// zlib ou gzip) sobre os bytes UTF-8 do texto.
    /// </summary>
    public class Utilitario
    {
        //Compacta o texto da mensagem
        public static byte[] comprimeMsg(string msg)
        {
            byte[] msgByte = Encoding.UTF8.GetBytes(msg);
            MemoryStream objMemoryStream = new MemoryStream();
            using (DeflateStream objDeflate = new DeflateStream(objMemoryStream, CompressionMode.Compress, true))
            {
                objDeflate.Write(msgByte, 0, msgByte.Length);
            }
            return objMemoryStream.ToArray();
        }

        //Descompacta a mensagem recebida
        public static string descomprimeMsg(byte[] msgZip)
        {
            using (DeflateStream objDeflate = new DeflateStream(new MemoryStream(msgZip), CompressionMode.Decompress))
            using (StreamReader leitor = new StreamReader(objDeflate, Encoding.UTF8))
            {
                return leitor.ReadToEnd();
            }
        }
    }
}
