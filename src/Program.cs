/*
 * Sends one fixed plain-text test email over SMTP with MailKit: it builds the message, connects on
 * port 587 with STARTTLS, authenticates, sends and disconnects, while a protocol logger writes the
 * SMTP exchange to standard output; any exception is printed instead of thrown.
 */
using System;
using MimeKit;
using MailKit;
using MailKit.Net.Smtp;

class Program
{
    static void Main()
    {
        try
        {
            // Build the email message
            var message = new MimeMessage();
            message.From.Add(new MailboxAddress("Test Sender", "notificaciones@mail.example"));
            message.To.Add(new MailboxAddress("Test Recipient", "destinatario@mail.example"));
            message.Subject = "SendGrid SMTP Test with MailKit";
            message.Body = new TextPart("plain")
            {
                Text = "Hello! This is a test email sent through SendGrid SMTP using MailKit."
            };

            // Connect to SendGrid SMTP server
            using (var client = new SmtpClient(new ProtocolLogger(Console.OpenStandardOutput(), false)))
            {
                Console.WriteLine("Connecting to SendGrid...");
                
                // Connect using STARTTLS on port 587
                client.Connect("smtp.sendgrid.net", 587, MailKit.Security.SecureSocketOptions.StartTls);

                // Authenticate using API key as username and password
                client.Authenticate("apikey", "<SENDGRID_API_KEY>");

                client.Send(message);

                Console.WriteLine("Email sent successfully!");

                // Disconnect(true) sends QUIT so the server ends the session before the using
                // block disposes the client.
                client.Disconnect(true);
            }
        }
        catch (Exception ex)
        {
            Console.WriteLine("Error: " + ex.Message);
            // Only one level of inner exception is printed; deeper causes are not shown.
            if (ex.InnerException != null)
            {
                Console.WriteLine("   Inner: " + ex.InnerException.Message);
            }
        }
    }
}
