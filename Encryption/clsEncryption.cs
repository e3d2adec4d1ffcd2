/*
 * Reversibly scrambles files in place, and strings to and from byte arrays, by XOR-ing every byte
 * with one constant, so applying the same step twice restores the data. Encrypt and Decrypt read
 * the whole file into memory, use its first byte as a gate, transform the bytes and write them
 * back to the same path. Every failure is caught and reported as false or null instead of being
 * thrown. The methods share no state.
 */
using System.IO;
using System.Text;
namespace Encryption {
	public class clsEncryption {
		public clsEncryption()
        {
	    }
			
		public bool Encrypt(string vstrFileName)
        {
            byte[] byData;
            FileStream SourceStream;
            try
            {
                using (SourceStream = File.OpenRead(vstrFileName))
                {
                    int iSize = (int)SourceStream.Length;
                    byData = new byte[iSize];
                    SourceStream.Read(byData, 0, iSize);
                }
            }
            catch
            {
                return false;
            }
            try
            {
                // Files whose first byte is 123 or more are left untouched and report false; an
                // empty file makes byData[0] throw, which the catch turns into false.
                if (byData[0] >= 123)
                    return false;
                // Each byte is widened to match the uint constant, and the cast back to byte keeps
                // only the low eight bits, which is what makes the XOR self-inverting.
                for (int i = 0; i < byData.Length; i++)
                    byData[i] = (byte)(byData[i] ^ 2654435769);
            }
            catch
            {
                return false;
            }
            try
            {
                using (SourceStream = File.OpenWrite(vstrFileName))
                    SourceStream.Write(byData,0,byData.Length-1);
            }
            catch
            {
                return false;
            }
            return true;
        }
        public bool Decrypt(string vstrFileName)
        {
            FileStream SourceStream;
            byte[] byData;
            try
            {
                using (SourceStream = File.OpenRead(vstrFileName))
                {
                    int iSize = (int)SourceStream.Length;
                    byData = new byte[iSize];
                    SourceStream.Read(byData, 0, iSize);
                }
            }
            catch
            {
                return false;
            }
            try
            {
                // Mirror of the Encrypt gate, so a first byte of exactly 123 is refused by both
                // methods.
                if (byData[0] <= 123)
                    return false;
                for (int i = 0; i < byData.Length; i++)
                    byData[i] = (byte)(byData[i] ^ 2654435769);
            }
            catch
            {
                return false;
            }
            try
            {
                using (SourceStream = File.OpenWrite(vstrFileName))
                    SourceStream.Write(byData, 0, byData.Length - 1);
            }
            catch
            {
                return false;
            }
            return true;
        }
        public byte[] EncryptString(string vstrParameter)
        {
            byte[] byData;
            try
            {
                // A null argument makes GetBytes throw, which becomes a null result.
                byData = Encoding.UTF8.GetBytes(vstrParameter);
            }
            catch
            {
                return null;
            }
            try
            {
                for (int i = 0; i < byData.Length; i++)
                    byData[i] = (byte)(byData[i] ^ 2654435769);
            }
            catch
            {
                return null;
            }
            return byData;
        }
        public string DecryptString(byte[] bytDataBytes)
        {
            try
            {
                int i=0;
                // Cloning leaves the caller's array unchanged; a null array throws here and yields
                // null.
                bytDataBytes = (byte[])bytDataBytes.Clone();
                for(;i<bytDataBytes.Length;i++)
                    bytDataBytes[i] = (byte)(bytDataBytes[i] ^ 2654435769);
            }
            catch
            {
                return null;
            }
            // Outside the try; Encoding.UTF8 substitutes replacement characters for invalid
            // sequences rather than throwing.
            string strData = Encoding.UTF8.GetString(bytDataBytes, 0, bytDataBytes.Length);
            return strData;
        }
	}
}
