// Stand-in for the clrzmq4 API (namespace ZeroMQ) over NetMQ: ZMessage (its frames by index) and ZFrame.Read().
using System;
using NetMQ;

namespace ZeroMQ
{
    public class ZMessage
    {
        private readonly ZFrame[] _frames;

        internal ZMessage(NetMQMessage message)
        {
            _frames = new ZFrame[message.FrameCount];
            for (int i = 0; i < _frames.Length; i++)
                _frames[i] = new ZFrame(message[i].ToByteArray());
        }

        public ZFrame this[int index]
        {
            get { return _frames[index]; }
        }
    }

    public class ZFrame
    {
        private readonly byte[] _data;
        private int _position;

        internal ZFrame(byte[] data)
        {
            _data = data;
        }

        /// <summary>The bytes of the frame not read yet.</summary>
        public byte[] Read()
        {
            byte[] rest = new byte[_data.Length - _position];
            Array.Copy(_data, _position, rest, 0, rest.Length);
            _position = _data.Length;
            return rest;
        }
    }
}
