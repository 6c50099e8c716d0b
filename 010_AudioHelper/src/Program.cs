/*
 * Mutes or unmutes a capture device chosen by a command-line name prefix. Messages collect in a
 * list during the try block and are written to the log only afterward, so exceptions caught there
 * are logged too.
 */
using AudioSwitcher.AudioApi.CoreAudio;
using System.IO;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace AudioHelper
{
  internal class Program
  {
    static async Task Main( string[] args )
    {
      List<string> output = new List<string>();
      try
      {
        // Any other argument count skips all device work and only logs the count.
        if ( args.Length == 3 )
        {
          CoreAudioController controller = new CoreAudioController();
          IEnumerable<CoreAudioDevice> devices = controller.GetDevices();

          string targetDevice = args[0].ToLower();
          output.Add( $"{DateTime.Now} - targetDevice: {targetDevice}." );
          // Convert.ToBoolean accepts "true" or "false" in any case; other text throws
          // FormatException, which the catch logs.
          bool isMute = Convert.ToBoolean( args[1] );
          output.Add( $"{DateTime.Now} - isMute: {isMute}." );
          bool muteDefaultIfNotFound = Convert.ToBoolean( args[2] );
          output.Add( $"{DateTime.Now} - muteDefaultIfNotFound: {muteDefaultIfNotFound}." );

          // Both sides are lowercased, so the match is a case-insensitive prefix; an empty prefix
          // matches the first capture device.
          CoreAudioDevice foundDevice =
            devices.FirstOrDefault( d => d.FullName.ToLower().StartsWith( targetDevice ) && d.IsCaptureDevice );
          if ( foundDevice == null )
          {
            output.Add( $"{DateTime.Now} - ERROR: targetDevice was not found." );

            foreach ( CoreAudioDevice device in devices )
            {
              output.Add( $"{DateTime.Now} - Possible Device: Full: {device.FullName}, Partial: {device.Name}, Is Capture: {device.IsCaptureDevice}, Is Default: {device.IsDefaultDevice}, Is Playback: {device.IsPlaybackDevice}" );
              // Every device is logged, but only a default capture device is muted, and only when
              // the fallback flag is set.
              if ( muteDefaultIfNotFound && device.IsCaptureDevice && device.IsDefaultDevice )
              {
                output.Add( $"{DateTime.Now} - found default device and muteDefaultIfNotFound was true, awaiting MuteAsync with {isMute}." );
                await device.MuteAsync( isMute );
              }
            }
          }
          else
          {
            output.Add( $"{DateTime.Now} - found target device, awaiting MuteAsync with {isMute}." );
            await foundDevice.MuteAsync( isMute );
          }
        }
        else
        {
          output.Add( $"{DateTime.Now} - ERROR: args.length was incorrect: {args.Length}." );
        }
      }
      catch ( Exception ex )
      {
        output.Add( $"{DateTime.Now} - ERROR: exception: {ex}." );
      }
      string dataFolder = Path.Combine( Environment.GetFolderPath( Environment.SpecialFolder.LocalApplicationData ), "AudioScribeData" );
      Directory.CreateDirectory( dataFolder );
      // WriteAllLines replaces the previous log instead of appending, so the file holds only the
      // latest run.
      File.WriteAllLines( Path.Combine( dataFolder, "AudioHelper.log" ), output );
    }
  }
}
