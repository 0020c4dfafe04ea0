/*
 * Wires the API at start-up. ConfigureServices registers controllers, AutoMapper profiles from the
 * assemblies loaded at that moment, a SQL Server EF Core context, a generic repository, a unit of
 * work, and one scoped provider per core interface. It then initialises the default Firebase app
 * from a credential file beside the binaries. Configure builds the request pipeline in order:
 * exception handling, HTTPS redirection, Swagger, routing, authorization, controller endpoints,
 * and static files.
 */
using AutoMapper;
using FirebaseAdmin;
using Google.Apis.Auth.OAuth2;
using Microsoft.AspNetCore.Builder;
using Microsoft.AspNetCore.Hosting;
using Microsoft.AspNetCore.HttpsPolicy;
using Microsoft.EntityFrameworkCore;
using Microsoft.Extensions.Configuration;
using Microsoft.Extensions.DependencyInjection;
using Microsoft.Extensions.Hosting;
using Microsoft.Extensions.Logging;
using Prirobex.API.Configuration;
using Prirobex.Core.Interface;
using Prirobex.Data.Models;
using Prirobex.Provider;
using Prirobex.Provider.Repository;
using Prirobex.Provider.UnitOfWork;
using System;
using System.IO;

namespace Prirobex.API
{
    public class Startup
    {
        public Startup(IConfiguration configuration)
        {
            Configuration = configuration;
        }

        public IConfiguration Configuration { get; }

        // This method gets called by the runtime. Use this method to add services to the container.
        public void ConfigureServices(IServiceCollection services)
        {
            services.AddControllers();
            services.AddAutoMapper(AppDomain.CurrentDomain.GetAssemblies());

            // The context and its options are both scoped, so every scoped service resolved within
            // one request receives the same context instance.
            services.AddDbContext<SelbeNorContext>(options => options.UseSqlServer(Configuration.GetConnectionString("Connection"))
                    , ServiceLifetime.Scoped, ServiceLifetime.Scoped);
            // Open generic registration: a request for IRepositories<T> resolves to
            // Repositories<T> for any T.
            services.AddScoped(typeof(IRepositories<>), typeof(Repositories<>));
            services.AddScoped<IUnitOfWork, UnitOfWork>();

            services.AddScoped<IUser, UserProvider>();
            services.AddScoped<IZone, ZoneProvider>();
            services.AddScoped<INotifyGroups, NotifyGroupsProvider>();
            services.AddScoped<IConnection, ConnectionProvider>();
            services.AddScoped<IDevice, DeviceProvider>();
            services.AddScoped<IAccount, AccountProvider>();
            services.AddScoped<IHistory, HistoryProvider>();
            services.AddScoped<IPushNotification, PushNotificationService>();
            services.AddScoped<INotificationSend, PushNotificationProvider>();
            services.AddScoped<IEvent, EventProvider>();
            services.AddScoped<ICall, CallProvider>();
            services.AddScoped<IComplianceMember, ComplianceMemberProvider>();
            services.AddScoped<IFacialRecognition, FacialRecognitionProvider>();

            services.AddSwaggerGen();

            string root = AppDomain.CurrentDomain.BaseDirectory;
            string jsonFile = Path.Combine(root, "firebase-service-account-file.json");
            // FirebaseApp.Create throws if a default app already exists, so this must run once per
            // process. A missing file makes FromFile throw and start-up fail.
            FirebaseApp.Create(new AppOptions()
            {
                Credential = GoogleCredential.FromFile(jsonFile),
            });
        }

        // This method gets called by the runtime. Use this method to configure the HTTP request pipeline.
        public void Configure(IApplicationBuilder app, IWebHostEnvironment env, ILogger<Startup> _logger)
        {
            if (env.IsDevelopment())
            {
                app.UseDeveloperExceptionPage();
            }

            // Placed early so exceptions from the middleware and controllers registered after it
            // pass back through it.
            app.UseExceptionConfigure(log: _logger);
            app.UseHttpsRedirection();

            app.UseSwagger();
            app.UseSwaggerUI(c => c.SwaggerEndpoint("/swagger/v1/swagger.json", "Prirobex - V1"));

            app.UseRouting();
            app.UseAuthorization();
            app.UseEndpoints(endpoints =>
            {
                endpoints.MapControllers();
            });

            //To Serve static image files for compliance member
            string path = Path.Combine(env.WebRootPath, "ComplianceImages");
            // Creates the folder under the web root if it is absent. The Path.Combine call above
            // needs WebRootPath to be non-null.
            if (!Directory.Exists(path))
            {
                Directory.CreateDirectory(path);
            }
            // Sits after the endpoint middleware, so it only sees requests that matched no
            // controller route.
            app.UseStaticFiles();
        }
    }
}
